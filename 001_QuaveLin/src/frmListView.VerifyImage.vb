' Runs the image check from the list view form. For the customer list it asks the user to confirm,
' disables the form, shows a topmost progress dialog, and runs Verify_Customer_Image for the
' branch picked in cboBranch. A Finally block then restores the form.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Math
Imports System.Threading
Imports QuaveLin.CommonLib
Imports QuaveLin.CrystalReportHelper
Imports QuaveLin.CompanyController
Imports QuaveLin.Extension

Partial Public Class frmListView
    Inherits System.Windows.Forms.Form
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox

#Region " Verify Action "

    Private Sub btnVerifyImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerifyImage.Click
        Try
            ' Only the "Customer" list does any work here. Other values of gListViewName fall
            ' through to the Finally block.
            Select Case gListViewName
                Case "Customer"
                    If MessageBox.Show("Do you want to Verify Customer Image", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Thread.Sleep(1000)
                        ' Disabling the form blocks further clicks while the check runs, and
                        ' TopMost keeps the progress dialog in front of other windows.
                        Me.Enabled = False : frmProgressDialog.TopMost = True : frmProgressDialog.Show()
                        ' If no branch is selected, SelectedValue is Nothing and ToString throws.
                        ' The Catch below then shows that message.
                        Verify_Customer_Image(cboBranch.SelectedValue.ToString)
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnVerifyImage_Click")
        Finally
            ' This runs on every path, including a "No" answer or another list name, so the
            ' one-second pause and dialog close happen even when the dialog was never shown.
            Thread.Sleep(1000) : frmProgressDialog.TopMost = False : frmProgressDialog.Close() : Me.Enabled = True
        End Try
    End Sub

#End Region

#Region " Show each record in detail for each listview "

    Private Sub ViewGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewGrid.Click
    End Sub

#End Region

End Class
