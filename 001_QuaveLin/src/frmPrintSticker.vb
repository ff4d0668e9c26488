' Shows a customer grid from a caller-supplied DataSet, lets the user tick rows, and previews a
' sticker report for the ticked customers. Callers must set dsData, which needs a "Customer"
' table, along with GroupCode and GroupName before showing the form, because the Load handler
' reads them. Row clicks and the select-all box write tick flags into the grid, and the preview
' button reads them back into a comma-joined customer list. That list goes to the report as a
' parameter alongside the group code.
Imports QuaveLin.mFunction

Public Class frmPrintSticker

    Private _groupcode As String = ""
    Private _groupname As String = ""
    Private _branchcode As String = ""
    Private _ds As DataSet
    Private ReportObj As New ReportUtility

    Dim _result As Boolean = False

    Friend WriteOnly Property GroupCode() As String
        Set(ByVal Value As String)
            _groupcode = Value
        End Set
    End Property

    Friend WriteOnly Property GroupName() As String
        Set(ByVal Value As String)
            _groupname = Value
        End Set
    End Property

    Friend WriteOnly Property BranchCode() As String
        Set(ByVal Value As String)
            _branchcode = Value
        End Set
    End Property


    Friend Property dsData() As DataSet
        Get
            Return _ds
        End Get
        Set(ByVal value As DataSet)
            _ds = value
        End Set
    End Property

    Private Sub frmPrintSticker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        LanguageRM.Set_Language(Me)
        lblTripGroupCode.Text = _groupcode
        lblTripGroupName.Text = _groupname
        ' If dsData was never set, _ds is Nothing and this line throws during Load.
        Me.dgCustomer.DataSource = _ds.Tables("Customer").DefaultView
        ' The "###0" format prints 0 for an empty grid and adds no thousands separator, so 1234
        ' rows shows as "1234".
        Me.xpcTotalRecord.Text = LanguageRM.Get_Language("Total") & "  " & Me.dgCustomer.RowCount.ToString("###0") & "  " & LanguageRM.Get_Language("Record(s).")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub dgCustomer_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomer.CellContentClick

    End Sub

    Private Sub dgCustomer_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomer.CellClick
        Try
            ' Column 0 holds the tick flag, so a click anywhere in a row toggles it. A header
            ' click gives RowIndex -1, and the Catch swallows the resulting exception.
            Dim chk As Boolean = dgCustomer.Item(0, e.RowIndex).Value
            dgCustomer.Item(0, e.RowIndex).Value = Not chk
            ' Unticking a row clears select-all so the box never claims every row is ticked.
            If chk Then chbSelectAll.Checked = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chbSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSelectAll.CheckedChanged

    End Sub

    Private Sub chbSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectAll.Click
        Try
            For Each dr As DataGridViewRow In dgCustomer.Rows
                ' Click fires after Checked has already toggled, so every row receives the box's
                ' new state.
                dr.Cells("ColChecked").Value = chbSelectAll.Checked
                Application.DoEvents()
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If dgCustomer.Rows.Count = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        MessageBox.Show(LanguageRM.Get_Language_ExactData("กรุณาเชื่อมต่อ เครื่องพิมพ์สติกเกอร์."), "Connect Sticker Printer.", MessageBoxButtons.OK, MessageBoxIcon.Question)
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim CustList As String
            CustList = ""
            For Each r As DataGridViewRow In dgCustomer.Rows
                If r.Cells("ColChecked").Value Then
                    ' A comma goes only between entries, so three ticked rows give "a,b,c". With
                    ' nothing ticked, an empty list is still passed.
                    If CustList.Length > 0 Then CustList &= ","
                    CustList &= CSQ(r.Cells("ColCustNo").Value)
                End If
                Application.DoEvents()
            Next

            ' ReportObj lives as long as the form, so each preview closes the previous report
            ' before loading the file again.
            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\sticker_yh_2.rpt")
            ReportObj.Report.SetParameterValue("p_GroupCode", _groupcode)
            ReportObj.Report.SetParameterValue("p_CustNo", CustList)
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPrintSticker", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult closes the form when it was shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
