''' <summary>
''' Collects a salesperson number range and a date range, then shows the coupon report.
''' Print_ReportCoupon reloads the report file and writes the non-empty number bounds and both dates
''' into its formula fields. It then points the report at the report database and previews it. The
''' lookup buttons and the Enter key in the two number boxes each fill the matching name label
''' through the shared Sales object. RptName must be set before either report button is clicked,
''' because Print_ReportCoupon upper-cases it and a Nothing value would throw there.
''' </summary>
Public Class frmReportCoupon

    Private _rptname As String
    ''' <summary>
    ''' A single report object is kept for the life of the form and reused on every preview or print
    ''' click.
    ''' </summary>
    Private ReportObj As ReportUtility = New ReportUtility
    ''' <summary>
    ''' Used only to turn a salesperson number into the name shown beside its box.
    ''' </summary>
    Private SalesObj As New Sales

    Friend WriteOnly Property RptName() As String
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call Print_ReportCoupon(False)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Call Print_ReportCoupon(True)


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmReportCoupon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call DataModule.ClearDataInForm(Me, "lb*")
        Call LanguageRM.Set_Language(Me)
    End Sub

    Private Sub Print_ReportCoupon(ByVal Preview As Boolean)
        Dim ResultText As String

        ' Closes whatever the previous click loaded, so each run starts from the file freshly
        ' loaded below.
        ReportObj.Report.Close()

        ' Upper-cased so the Select matches regardless of how the caller cased the name, e.g.
        ' "report_coupon_by_sales_by_date".
        Dim RptName As String = _rptname.ToUpper

        Select Case RptName
            Case "REPORT_COUPON_BY_SALES_BY_DATE"
                Call ReportObj.Report.Load(Application.StartupPath & "\Report\New\CouponBySalesByDate.rpt")
            Case Else
                Call ReportObj.Report.Load(Application.StartupPath & "\Report\New\CouponBySalesByDate.rpt")
        End Select


        ' An empty box leaves the formula field as it was loaded from the file, so only bounds the
        ' user typed are passed on.
        If txtFromSalesNo.TextLength > 0 Then
            ReportObj.Report.DataDefinition.FormulaFields("FromSalesNo").Text = _
                CSQ(txtFromSalesNo.Text)
        End If
        If txtToSalesNo.TextLength > 0 Then
            ReportObj.Report.DataDefinition.FormulaFields("ToSalesNo").Text = _
                CSQ(txtToSalesNo.Text)
        End If


        ' Unlike the number bounds, both dates are always written, taken from the pickers in the
        ' form CV.StringDateEN produces.
        ResultText = CV.StringDateEN(dtFromDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = _
            CSQ(ResultText)
        ResultText = CV.StringDateEN(dtToDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = _
            CSQ(ResultText)

        ' Runs after the formulas are set and before the preview, using the server, database and
        ' login held in module-level values.
        ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)

        ReportObj.PreviewReport()


    End Sub

    Private Sub btnFromSalesLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromSalesLookup.Click
        Try
            Dim obj As frmLookupSales = New frmLookupSales
            ' Cancelling the dialog leaves the box unchanged and just returns focus to it.
            If obj.ShowDialog() = DialogResult.OK Then
                txtFromSalesNo.Text = obj.SalesNo
                ' The dialog may hand back an empty number, in which case no name lookup is made.
                If txtFromSalesNo.TextLength > 0 Then
                    lbFromSalesName.Text = SalesObj.GetSalesName(txtFromSalesNo.Text)
                    ' Moves focus onward after a successful pick, matching what pressing Enter in
                    ' the box does.
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                Else
                    txtFromSalesNo.Focus()
                End If
            Else
                txtFromSalesNo.Focus()
            End If
            obj.Dispose()
            obj.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnFromSalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnToSalesLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToSalesLookup.Click
        Try
            ' Mirrors the From lookup, but for the upper bound and its label.
            Dim obj As frmLookupSales = New frmLookupSales
            If obj.ShowDialog() = DialogResult.OK Then
                txtToSalesNo.Text = obj.SalesNo
                If txtToSalesNo.TextLength > 0 Then
                    lbToSalesName.Text = SalesObj.GetSalesName(txtToSalesNo.Text)
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                Else
                    txtToSalesNo.Focus()
                End If
            Else
                txtToSalesNo.Focus()
            End If
            obj.Dispose()
            obj.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnToSalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter resolves the typed number to a name, and whitespace-only text counts as empty.
    ''' </summary>
    Private Sub txtFromSalesNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFromSalesNo.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtFromSalesNo.Text.Trim <> "" Then
                    lbFromSalesName.Text = SalesObj.GetSalesName(txtFromSalesNo.Text)
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                Else
                    txtFromSalesNo.Focus()
                End If
                ' Marks the Enter key as handled so the box does no further processing of it.
                e.Handled = True
        End Select
    End Sub

    Private Sub txtFromSalesNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromSalesNo.TextChanged

    End Sub


    ''' <summary>
    ''' Same Enter handling as the From box, applied to the upper bound.
    ''' </summary>
    Private Sub txtToSalesNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtToSalesNo.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If txtToSalesNo.Text.Trim <> "" Then
                    lbToSalesName.Text = SalesObj.GetSalesName(txtToSalesNo.Text)
                    System.Windows.Forms.SendKeys.Send("{TAB}")
                Else
                    txtToSalesNo.Focus()
                End If
                e.Handled = True
        End Select
    End Sub

    Private Sub txtToSalesNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtToSalesNo.TextChanged

    End Sub
End Class
