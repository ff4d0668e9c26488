''' <summary>
''' Collects filters for a family of case, bottle and daily sales reports, then loads the chosen
''' Crystal Reports file, writes the filters into its formula fields and previews it. On load it
''' fills the shared Lp_ code lists for branch, general manager, manager, supervisor and sales, and
''' binds the province and amphur combos. The lookup buttons form a cascade: choosing one level sets
''' its label, resets every lower level to the ALL text and rebuilds the lower lists. RptName must
''' be set before the form loads, because Load calls ToUpper on it and PrintReport branches on it.
''' </summary>
Public Class frmCaseInsuranceBottleReport_New
    Private BranchObj As New Branch
    Public EmployeeObj As New Employee
    Dim SysConfObj As New SysConf
    Dim SalesPlan As New SalesPlan
    Dim CallReport As New CallReport
    Dim ProvObj As New Province
    Dim AmphurObj As New Amphur

    ''' <summary>
    ''' Scratch table shared by every Load*Show method and PrintReport; each call replaces it, so
    ''' its rows only hold the data of the most recent lookup.
    ''' </summary>
    Dim dt As New DataTable
    Dim dsCallRpt As New DataSet
    Dim dsVisit As New DataSet
    Dim dsEffec As New DataSet
    Dim dsTrans As New DataSet
    Dim ReportObj As New ReportUtility
    Private _rptname As String
    Private _LP_Branch_Chk As Boolean
    Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    Private Formular_NonVisit As String
    Private Formular_Effective As String
    Private Formular_SKU As String

    Private Formular_SUM_Target As String
    Private Formular_SUM_Visit As String
    Private Formular_SUM_NonVisit As String
    Private Formular_SUM_Effective As String
    Private Formular_SUM_PerEffec As String
    Private Formular_SUM_Trans As String
    Private Formular_Total_SKU As String
    Private Formular_SUM_NetTotal As String

    Private Formular_AVG_Target As String
    Private Formular_AVG_Visit As String
    Private Formular_AVG_NonVisit As String
    Private Formular_AVG_Effective As String
    Private Formular_AVG_PerEffec As String
    Private Formular_AVG_Trans As String
    Private Formular_AVGl_SKU As String
    Private Formular_AVG_NetTotal As String
    Private _StringBranchCode As String = ""
    Private _StringSalesNo As String = ""
    Private _LoadedAmphur As Boolean
    ''' <summary>
    ''' Text that means no filter, in Thai or English depending on the current language; labels hold
    ''' it until a lookup picks a value, and PrintReport tests for both spellings.
    ''' </summary>
    Private sALL As String
    Private Sub frmCaseInsuranceBottleReport_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LanguageRM.Set_Language(Me)
        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        ' Every filter starts unfiltered; PrintReport later reads these label texts straight into
        ' the report.
        lbBranchCode.Text = sALL
        lbGMgrCode.Text = sALL
        lbMgr.Text = sALL
        lbSup.Text = sALL
        lbSalesCode.Text = sALL
        lbCustomer.Text = sALL

        ' The lists are built top-down, in the same order the search buttons rebuild them.
        Call LoadBranchShow()
        Call LoadGMShowShow()
        Call LoadMGRShow()
        Call LoadSupervisorShow()
        Call LoadSalesShow()
        Call Show_Province()
        ' An empty province code loads the unfiltered amphur list, and this first successful call
        ' is what sets _LoadedAmphur and enables reloads on province change.
        Call Show_Amphur("")

        ' ToUpper makes this match case-insensitive, while PrintReport compares _rptname exactly.
        If RptName.ToUpper() = "SUMMARY_CASE_INSURANCE_CR" Then
            Panel1.Visible = False
        End If
    End Sub
    Private Sub cmbProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProvince.SelectedIndexChanged
        ' Skipped while _LoadedAmphur is False: the first binding in Load and a failed Show_Amphur.
        If Not _LoadedAmphur Then Exit Sub
        Try
            ' Guards the ToString call on SelectedValue against a blank selection.
            If Not cmbProvince.Text = "" Then
                Show_Amphur(cmbProvince.SelectedValue.ToString)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "cmbProv", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_Province()
        Dim ds As New DataSet

        Try
            ' The province rows are expected in a table named Province with ProvDesc and ProvCode
            ' columns; if the list has no rows, SelectedIndex = 0 throws and the catch shows the
            ' message.
            Call ProvObj.Select_Province_Combobox_Select(ds, True)
            With cmbProvince
                .DisplayMember = "ProvDesc"
                .ValueMember = "ProvCode"
                .DataSource = ds.Tables("Province").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Show_Amphur(ByVal iProvCode As String)
        Dim ds As New DataSet
        ' If the binding below fails, the flag stays False, so the province handler makes no
        ' further reload attempts.
        _LoadedAmphur = False
        Try
            Call AmphurObj.Select_Amphur_Combobox_Select(ds, iProvCode, True)
            With cmbAmphur
                .DisplayMember = "AmphurDesc"
                .ValueMember = "AmphurCode"
                .DataSource = ds.Tables("Amphur").DefaultView
                .SelectedIndex = 0
            End With
            _LoadedAmphur = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds Lp_BranchCode as a comma-joined list of every branch code, each passed through CSQ;
    ''' for codes 01 and 02 the loop yields CSQ(01) &amp; "," &amp; CSQ(02) &amp; ",", and the
    ''' trailing comma is then removed. An empty lookup leaves the list as an empty string.
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim i As Integer
        Dim iBranchCode As String

        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup
        For i = 0 To dt.Rows.Count - 1
            iBranchCode = dt.Rows(i)("BranchCode")
            Lp_BranchCode = Lp_BranchCode & CSQ(iBranchCode) & ","

        Next
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same joining pattern as LoadBranchShow, over general manager employee codes, into
    ''' Lp_GMCode.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Dim i As Integer
        Dim iGMCode As String

        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr
        For i = 0 To dt.Rows.Count - 1
            iGMCode = dt.Rows(i)("EmpCode")
            Lp_GMCode = Lp_GMCode & CSQ(iGMCode) & ","

        Next
        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If
    End Sub
    Private Sub LoadMGRShow()
        Dim i As Integer
        Dim iMGRCode As String

        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup
        For i = 0 To dt.Rows.Count - 1
            iMGRCode = dt.Rows(i)("EmpCode")
            Lp_MGRCode = Lp_MGRCode & CSQ(iMGRCode) & ","
        Next
        ' Unlike the other lists, an extra CSQ("") entry is always appended, so Lp_MGRCode also
        ' covers an empty manager code and is never empty; the length check below is therefore
        ' always true.
        Lp_MGRCode = Lp_MGRCode & CSQ("") & ","
        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If
    End Sub
    Private Sub LoadSupervisorShow()
        Dim i As Integer
        Dim iSupCode As String

        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor
        For i = 0 To dt.Rows.Count - 1
            iSupCode = dt.Rows(i)("EmpCode")
            Lp_SupCode = Lp_SupCode & CSQ(iSupCode) & ","
        Next
        If Lp_SupCode <> "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Builds Lp_SalesCode with the same pattern; Lp_SupCode is not passed here, but PrintReport
    ''' uses it when sales is ALL.
    ''' </summary>
    Private Sub LoadSalesShow()
        Dim i As Integer
        Dim iSalesCode As String

        Lp_SalesCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        For i = 0 To dt.Rows.Count - 1
            iSalesCode = dt.Rows(i)("EmpCode")
            Lp_SalesCode = Lp_SalesCode & CSQ(iSalesCode) & ","
        Next
        If Lp_SalesCode <> "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' The dialog returns its pick through the shared _BrancCode, which is cleared first so a value
    ''' left by an earlier lookup is not read.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim frm As New frmLookupBranch_New
        Dim rc As DialogResult

        _BrancCode = ""
        rc = frm.ShowDialog
        If rc = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = _BrancCode
            ' Moves focus to the next control after the dialog closes.
            SendKeys.Send("{TAB}")
            ' A new branch invalidates every lower choice, so those levels return to the ALL text
            ' and their lists are rebuilt.
            lbGMgrCode.Text = sALL
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL

            LoadGMShowShow()
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()

        End If
        frm.Dispose()
    End Sub

    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Dim frm As New frmLookupGM_New
        Dim rc As DialogResult

        ' Applies the same cascade one level down: manager, supervisor and sales are reset, and
        ' the branch is kept.
        _GMCode = ""
        rc = frm.ShowDialog
        If rc = Windows.Forms.DialogResult.OK Then
            lbGMgrCode.Text = _GMCode
            SendKeys.Send("{TAB}")
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL

            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()

        End If
        frm.Dispose()
    End Sub

    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim frm As New frmLookupMGR_New
        Dim rc As DialogResult

        _MGRCode = ""
        rc = frm.ShowDialog
        If rc = Windows.Forms.DialogResult.OK Then
            lbMgr.Text = _MGRCode
            SendKeys.Send("{TAB}")
            lbSup.Text = sALL
            lbSalesCode.Text = sALL

            LoadSupervisorShow()
            LoadSalesShow()

        End If
        frm.Dispose()
    End Sub

    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim frm As New frmLookupSup_New
        Dim rc As DialogResult

        ' Only sales sits below supervisor, so only that level is reset.
        _SupCode = ""
        rc = frm.ShowDialog
        If rc = Windows.Forms.DialogResult.OK Then
            lbSup.Text = _SupCode
            SendKeys.Send("{TAB}")
            lbSalesCode.Text = sALL

            LoadSalesShow()
        End If
        frm.Dispose()
    End Sub
    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim frm As New frmLookupSales_New
        Dim rc As DialogResult

        ' Sales is the lowest level, so nothing cascades from it.
        _SalesCode = ""
        rc = frm.ShowDialog
        If rc = Windows.Forms.DialogResult.OK Then
            lbSalesCode.Text = _SalesCode
            SendKeys.Send("{TAB}")
        End If
        frm.Dispose()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call PrintReport(True)
    End Sub

    Private Sub btnSearchCust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCust.Click
        Dim frm As frmLookupCustomer_New
        Dim rc As DialogResult
        Dim IBranch As String = ""
        ' The customer lookup is narrowed by the province and amphur currently selected, each
        ' passed through CSQ, with an empty branch argument.
        frm = New frmLookupCustomer_New(CSQ(CStr(cmbProvince.SelectedValue)), CSQ(CStr(cmbAmphur.SelectedValue)), IBranch)
        _CustCode = ""
        rc = frm.ShowDialog
        If rc = Windows.Forms.DialogResult.OK Then
            lbCustomer.Text = _CustCode
            ' Tag keeps the shared Lp_CustCode left by the lookup alongside the displayed code.
            lbCustomer.Tag = Lp_CustCode
            SendKeys.Send("{TAB}")
        End If
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Turns the current filter controls into formula field text on the report chosen by _rptname,
    ''' then sets the connection and previews it.
    ''' </summary>
    Private Sub PrintReport(ByVal Preview As Boolean)

        Dim FromDate, ToDate As String
        Dim FromProvince As String = ""
        Dim FromAmphur As String = ""
        Dim FromSalesNo, FromSalesNo_D As String
        Dim FromSalesNo2 As String
        Dim StringSalesNo As String = ""
        Dim strFillCust As String

        ' Closes the report left from an earlier preview before the next one is loaded.
        ReportObj.Report.Close()

        ' The defaults select every pay type and both business types. rdoCACQ and rdoCR narrow
        ' only the pay type, rdoOB narrows only the business type, and the ElseIf chain applies at
        ' most one of them.
        Dim Lc_Cust_PayType = "CA,CQ,CR"
        Dim Lc_Cust_BusinessType = "VS,OB"
        If rdoCACQ.Checked = True Then
            Lc_Cust_PayType = "CA,CQ"
        ElseIf rdoCR.Checked = True Then
            Lc_Cust_PayType = "CR"
        ElseIf rdoOB.Checked = True Then
            Lc_Cust_BusinessType = "OB"
        End If

        ' When sales is ALL, the filter expands to every sales employee returned for Lp_SupCode.
        ' These codes are joined raw, without CSQ: S01 and S02 give S01,S02. The display field
        ' shows the ALL text instead.
        If lbSalesCode.Text = "ALL" OrElse lbSalesCode.Text = "ทั้งหมด" Then
            dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)
            Dim jj As Integer
            For jj = 0 To dt.Rows.Count - 1
                FromSalesNo2 = dt.Rows(jj)("EmpCode").ToString
                StringSalesNo = StringSalesNo & FromSalesNo2 & ","
            Next
            If StringSalesNo <> "" Then
                StringSalesNo = StringSalesNo.Substring(0, StringSalesNo.Length - 1)
            End If
            FromSalesNo = StringSalesNo
            FromSalesNo_D = sALL
        Else
            FromSalesNo = lbSalesCode.Text.Trim
            FromSalesNo_D = FromSalesNo
        End If

        ' Indexes 0 and 1, as well as no selection (-1), all leave FromProvince empty, so the
        ' province formula fields below are not set.
        If cmbProvince.SelectedIndex <> 0 And cmbProvince.SelectedIndex <> 1 And cmbProvince.SelectedIndex <> -1 Then
            FromProvince = CStr(cmbProvince.SelectedValue)
        End If

        ' Amphur uses the same index rule as province.
        If cmbAmphur.SelectedIndex <> 0 And cmbAmphur.SelectedIndex <> 1 And cmbAmphur.SelectedIndex <> -1 Then
            FromAmphur = CStr(cmbAmphur.SelectedValue)
        End If

        'Customer
        strFillCust = ""
        ' The flag tells the report whether to filter by customer: 0 for ALL in either language,
        ' and 1 otherwise, with _CustCode taken from the label.
        If lbCustomer.Text.ToUpper = "ALL" OrElse lbCustomer.Text = "ทั้งหมด" Then
            strFillCust = "0"
            _CustCode = ""
        Else
            strFillCust = "1"
            _CustCode = lbCustomer.Text
        End If

        ' An exact, case-sensitive match on _rptname picks a .rpt file under REPORT_NEW next to
        ' the executable.
        If _rptname = "SUMMARY_DAILY_SALES" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\SummarySalesReport\CUSTOM_SummaryDailySales.rpt")
        ElseIf _rptname = "SUMMARY_DAILY_SALES2" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\SummarySalesReport\CUSTOM_SummaryDailySalesBySalesNoDateCust.rpt")
        ElseIf _rptname = "DAILY_SALES_CR" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Case_Bottle\CUSTOM_DailySalesCR.rpt")
        ElseIf _rptname = "DAILY_SALES_OB" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Case_Bottle\CUSTOM_DailySalesOB.rpt")
        ElseIf _rptname = "SUMMARY_CASE_INSURANCE" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Case_Bottle\CUSTOM_SummaryCaseInsurance.rpt")
        ElseIf _rptname = "SUMMARY_CASE_INSURANCE_CR" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Case_Bottle\CUSTOM_CaseInsuranceCR.rpt")
            ' This is the only report that receives system config values, passed as two named
            ' parameters.
            ReportObj.Report.SetParameterValue("Use_Print_Amphur_Province", SysConfObj.Get_SystemConfig_Value1("Use_Print_Amphur_Province"))
            ReportObj.Report.SetParameterValue("Use_PrintPrefixAddress", SysConfObj.Get_SystemConfig_Value1("Use_PrintPrefixAddress"))
        ElseIf _rptname = "SUMMARY_CASE_REFUND" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Case_Bottle\CUSTOM_SummaryCaseRefund.rpt")
            ' The refund report always gets all pay types, overriding the radio choice made above.
            Lc_Cust_PayType = "CA,CQ,CR"
        ElseIf _rptname = "SUMMARY_BUY_BOTTLE" Then
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Case_Bottle\CUSTOM_SummaryBuyBottle.rpt")
        End If

        ' Formula field values are formula text, so string values go through CSQ, while VATRate
        ' below is passed as a bare number.
        ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)
        FromDate = ConvertDateFormat(DTPFromDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(FromDate)
        ToDate = ConvertDateFormat(DTPToDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(ToDate)

        ReportObj.Report.DataDefinition.FormulaFields("GetSalesNo").Text = CSQ(FromSalesNo)
        ReportObj.Report.DataDefinition.FormulaFields("GetSalesNo_Display").Text = CSQ(FromSalesNo_D)

        ReportObj.Report.DataDefinition.FormulaFields("GetCustomerPayType").Text = CSQ(Lc_Cust_PayType)
        ReportObj.Report.DataDefinition.FormulaFields("GetCustomerBusinessType").Text = CSQ(Lc_Cust_BusinessType)

        ReportObj.Report.DataDefinition.FormulaFields("IsFillterCustomer").Text = CSQ(strFillCust)

        'Crystal Report Condition ValueList
        If FromProvince.Length > 0 Then
            ' From and To receive the same code, which gives a one-value range.
            ReportObj.Report.DataDefinition.FormulaFields("FromProvince").Text = CSQ(FromProvince)
            ReportObj.Report.DataDefinition.FormulaFields("ToProvince").Text = CSQ(FromProvince)
        End If

        If FromAmphur.Length > 0 Then
            ReportObj.Report.DataDefinition.FormulaFields("FromAmphur").Text = CSQ(FromAmphur)
            ReportObj.Report.DataDefinition.FormulaFields("ToAmphur").Text = CSQ(FromAmphur)
        End If


        ' Label text goes in unchanged, so an unfiltered level passes the ALL text in the current
        ' language.
        ReportObj.Report.DataDefinition.FormulaFields("FromGMgrNo").Text = CSQ(lbGMgrCode.Text)
        ReportObj.Report.DataDefinition.FormulaFields("FromMgrNo").Text = CSQ(lbMgr.Text)
        ReportObj.Report.DataDefinition.FormulaFields("FromSupNo").Text = CSQ(lbSup.Text)
        ReportObj.Report.DataDefinition.FormulaFields("FromBranchNo").Text = CSQ(lbBranchCode.Text)


        ReportObj.Report.DataDefinition.FormulaFields("VATRate").Text = CStr(SysConfObj.GetVatRate)

        ' The connection is set after all formula fields are written and just before the preview
        ' opens.
        ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
        ReportObj.PreviewReport()
    End Sub

End Class
