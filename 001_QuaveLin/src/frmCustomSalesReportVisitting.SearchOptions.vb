' Handles the search-option controls on the custom sales report form. Two lookup buttons open
' modal dialogs and copy the chosen sales code or item code into labels, and radio buttons show or
' hide the filter group boxes. The sales lookup passes its result through the shared
' mDeclaration._SalesCode value and sets _LP_SALES_Chk to True only after an OK result. The item
' lookup reads the result from the dialog's own properties instead.
Partial Public Class frmCustomSalesReportVisitting
    Inherits System.Windows.Forms.Form

    Public Structure Month_CS_PC
        Dim CS, PC, Total_PC As Double
    End Structure


    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Try


            '--Begin Edit 1 April 2008
            Dim h As New frmLookupSales_New
            ' Cleared before the dialog opens, so the label only picks up a code set during this
            ' lookup.
            mDeclaration._SalesCode = ""

            If h.ShowDialog = Windows.Forms.DialogResult.OK Then
                _LP_SALES_Chk = True
                lbSalesCode.Text = mDeclaration._SalesCode
                ' After a successful pick, focus moves to the next control.
                SendKeys.Send("{TAB}")
            End If
            h.Dispose()
            h.Close()
            '--End Edit 

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchSales", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
 
    Private Sub rdo7_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo7.CheckedChanged
        ' The item group box is visible only while rdo7 is checked, and unchecking hides it again.
        gbItem.Visible = rdo7.Checked

    End Sub

    Private Sub btnSearchItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchItem.Click
        Try
            Dim form As New frmLookupProduct2
            With form
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    lbItem.Text = .NewItemCode
                    ' The label shows NewItemCode but keeps Selected_ItemCode in Tag, so it
                    ' carries both values.
                    lbItem.Tag = .Selected_ItemCode
                End If
            End With
            form.Dispose()
            form.Close()
            form = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnItemLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdo4FreeItemByBranch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo4FreeItemByBranch.CheckedChanged
        ' Checking the branch option hides the sales, supervisor, manager and GM groups, and
        ' unchecking it restores all four.
        gbSales.Visible = Not sender.Checked
        gbSupervisor.Visible = Not sender.Checked
        gbManager.Visible = Not sender.Checked
        gbGM.Visible = Not sender.Checked
    End Sub

    Private Sub rdo2VisitedCustomer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo2VisitedCustomer.CheckedChanged
    End Sub

    Private Sub rdo3SalesOrderByCustByVan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo3SalesOrderByCustByVan.CheckedChanged

    End Sub

    Private Sub rdo5FreeBySalesByCust_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo5FreeBySalesByCust.CheckedChanged

    End Sub

    Private Sub rdo6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo6.CheckedChanged
    End Sub

End Class
