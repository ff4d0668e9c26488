' Loads the form's language text, the company name and the branch list, then lets the user build a
' branch report over a date range. Preview checks that a branch other than the first entry is
' chosen. It then turns the dates and the invoice-source option into strings and passes them to
' one of two Excel report generators. Both buttons stay disabled while the report runs.
Imports System.Data.SqlClient


Imports GemBox.Spreadsheet
Imports GemBox.Spreadsheet.Charts


Partial Public Class frmReportByMonthBranch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only stores the value in _rptname; no code in this file reads it.
    ''' </summary>
    Friend WriteOnly Property RptName() As String
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    Private Sub frmReportByMonthBranch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)

        Call Show_Company()
        Call Show_Branch()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If btnPreview.Enabled = True Then

            ' Show_Branch leaves index 0 selected on load, so the first row counts as no choice
            ' and the user must pick another branch.
            If cboBranch.SelectedIndex = 0 Then
                MessageBox.Show(LanguageRM.Get_Language("Invalid data."), _
                                "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cboBranch.Focus()
                Exit Sub
            End If

            ' Disabling Preview and Cancel during generation stops a second run or a close while a
            ' report is being built; the Enabled check above also guards against re-entry.
            btnPreview.Enabled = False
            Cancel_Button.Enabled = False

            Dim strBranchName As String = BranchObj.GetBranchName(cboBranch.SelectedValue.ToString)
            Dim strFromDate As String = CV.StringDateEN(dtFromDate.Value)
            Dim strToDate As String = CV.StringDateEN(dtToDate.Value)
            ' An empty string means no source filter; it stays empty if no option button is
            ' checked.
            Dim strImportFrom As String = ""
            If rdoAllInvoice.Checked = True Then
                strImportFrom = ""
            ElseIf rdoInvoicePC.Checked = True Then
                strImportFrom = "PC"
            ElseIf rdoInvoiceAndroid.Checked = True Then
                strImportFrom = "Tablet"
            End If

            ' Only the default report is also given lblWork; Format2 reports progress through
            ' pgbWork alone.
            If rdoFormat2.Checked Then
                generate_Excel_Report_Format2(pgbWork, cboBranch.SelectedValue.ToString, strBranchName, strFromDate, strToDate, strImportFrom)
            Else
                generate_72M_Excel_Report(pgbWork, lblWork, cboBranch.SelectedValue.ToString, strBranchName, strFromDate, strToDate, strImportFrom)
            End If

            btnPreview.Enabled = True
            Cancel_Button.Enabled = True
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Show_Company()
        Try
            lblCompany.Text = CompanyObj.Get_CompanyName(CompanyObj.Get_CompanyID)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Show_Company", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Branch()

        Try
            ' Any error from clearing, such as a missing Branch table, is ignored so the fill
            ' below still runs.
            dsBranch.Tables("Branch").Clear()
        Catch ex As Exception

        End Try

        Try
            BranchObj.Select_Branch_Combobox_Select(dsBranch)
            cboBranch.DisplayMember = "BranchName"
            cboBranch.ValueMember = "BranchCode"
            cboBranch.DataSource = dsBranch.Tables("Branch").DefaultView
            cboBranch.SelectedIndex = 0
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
