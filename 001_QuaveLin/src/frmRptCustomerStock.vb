''' <summary>
''' Lets the user choose an optional customer-number range and a date range, then loads the
''' CustomerStock report file, passes those choices and the form caption as report formula values,
''' connects it to the report database and previews it. A customer number can be typed and confirmed
''' with Enter, or picked from a lookup dialog opened by its button or by F2. Either way, the name
''' label beside the box is filled. Enter elsewhere moves focus to the next control, and Escape
''' closes the form.
''' </summary>
Public Class frmRptCustomerStock

    Private CustObj As New Customer
    Private ReportObj As New ReportUtility

    Private _rptname As String
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    Private Sub PrintCustomerStkRpt(ByVal Preview As Boolean)

        ' Closing first means each run starts from the report file as saved, not from the formula
        ' values set by an earlier run.
        ReportObj.Report.Close()
        ReportObj.Report.Load(Application.StartupPath & "\Report\CustomerStock.rpt")

        ' An empty box leaves this formula as the report file defines it, so that end of the
        ' customer range is not set from the form.
        If txtFromCustNo.TextLength > 0 Then
            ReportObj.Report.DataDefinition.FormulaFields("FromCustNo").Text = CSQ(txtFromCustNo.Text)
        End If
        If txtToCustNo.TextLength > 0 Then
            ReportObj.Report.DataDefinition.FormulaFields("ToCustNo").Text = CSQ(txtToCustNo.Text)
        End If

        ' Both dates are always passed, unlike the customer numbers. Each is converted by
        ' DataModule.ConvertDateFormat and then passed through CSQ.
        Dim st As String = DataModule.ConvertDateFormat(DTPFromDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(st)

        st = DataModule.ConvertDateFormat(DTPToDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(st)
        ' The report title comes from the form's caption control, so it follows whatever text that
        ' control currently shows.
        ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(Me.XpCaption1.Text)

        ' The connection is applied after the formulas are set and just before the report is
        ' shown.
        ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
        ReportObj.PreviewReport()

    End Sub

    Private Sub btnToCustLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToCustLookup.Click
        Dim obj As New frmLookupCustomer
        ' Cancelling the dialog, or confirming it with an empty number, keeps focus on the box and
        ' leaves the name label unchanged. Only a returned number fills the label and tabs onward.
        If obj.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtToCustNo.Text = obj.CustNo
            If txtToCustNo.TextLength > 0 Then
                lbToCustName.Text = CustObj.GetCustomerName(txtToCustNo.Text)
                SendKeys.Send("{TAB}")
            Else
                txtToCustNo.Focus()
            End If
        Else
            txtToCustNo.Focus()
        End If
        ' Disposed explicitly because a form shown with ShowDialog is only hidden when it closes,
        ' not disposed.
        obj.Dispose()
    End Sub

    Private Sub txtFromCustNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFromCustNo.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 reuses the lookup button's handler, so the key and the button behave the same.
            btnFromCustLookup_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub txtToCustNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToCustNo.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnToCustLookup_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub frmRptCustomer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character 13 is Enter and character 27 is Escape.
        If Asc(e.KeyChar) = 13 Then

            SendKeys.Send("{TAB}")

        ElseIf Asc(e.KeyChar) = 27 Then

            btnClose_Click(Me, System.EventArgs.Empty)

        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call PrintCustomerStkRpt(True)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call PrintCustomerStkRpt(False)
    End Sub


    Private Sub frmRptCustomer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Set_Language(Me)
    End Sub


    Private Sub btnFromCustLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromCustLookup.Click
        Dim obj As New frmLookupCustomer
        If obj.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFromCustNo.Text = obj.CustNo
            If txtFromCustNo.TextLength > 0 Then
                lbFromCustName.Text = CustObj.GetCustomerName(txtFromCustNo.Text)
                SendKeys.Send("{TAB}")
            Else
                txtFromCustNo.Focus()
            End If
        Else
            txtFromCustNo.Focus()
        End If
        obj.Dispose()
    End Sub

    Private Sub txtFromCustNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFromCustNo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            ' Marking the key as handled stops the text box from processing the Enter character
            ' itself. The name lookup runs even when the box is empty.
            e.Handled = True
            lbFromCustName.Text = CustObj.GetCustomerName(txtFromCustNo.Text)
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtToCustNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtToCustNo.KeyPress
        ' This handler follows the same steps as the one for the lower bound, but for the upper
        ' bound of the customer range.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            lbToCustName.Text = CustObj.GetCustomerName(txtToCustNo.Text)
            SendKeys.Send("{TAB}")
        End If
    End Sub

End Class
