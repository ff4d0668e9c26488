''' <summary>
''' A report-criteria form that collects a date range, a branch and a sales hierarchy (general
''' manager, manager, supervisor, sales), transaction sources and credit options. It then loads one
''' of several .rpt report files, chosen by RptName, and fills in its formula fields and parameters.
''' On load, every level label shows the "all" word and the Load*Show helpers build comma-separated
''' code lists in shared variables. Each lookup handler resets and reloads only the levels below the
''' one just picked, which keeps the top-down order. RptName must be set before the form loads,
''' because Load uses it to choose which controls are shown.
''' </summary>
Public Class frmRptByDateBySalesByCategoryByItem_New

    Dim BranchObj As New Branch
    Public EmployeeObj As New Employee
    Dim SysConfObj As New SysConf

    ''' <summary>
    ''' Shared scratch table that every loader and PrintReport overwrite, so it only ever holds the
    ''' most recent query result.
    ''' </summary>
    Dim dt As New DataTable
    Dim ReportObj As New ReportUtility
    Private _rptname As String
    ''' <summary>
    ''' Set to True after the branch lookup returns OK and never reset afterwards; PrintReport reads
    ''' it together with the branch label.
    ''' </summary>
    Dim _LP_Branch_Chk As Boolean
    ''' <summary>
    ''' Compared by exact string in Load (layout) and in PrintReport (report file and fields), so a
    ''' name matching none of the cases loads no file.
    ''' </summary>
    Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    ''' <summary>
    ''' Holds "Y" or "N" from rdoIncludingCR and is passed to the report as the Chk_CN parameter.
    ''' </summary>
    Dim xStatus_Sales As String = ""

    ''' <summary>
    ''' Word shown in a level label when that level is unfiltered; PrintReport recognises both the
    ''' English and the Thai form.
    ''' </summary>
    Dim sALL As String
    ''' <summary>
    ''' Language is applied first so sALL matches the active language before any label is set; then
    ''' every level starts unfiltered, the lists are built and both transaction sources are ticked.
    ''' </summary>
    Private Sub frmRptByDateBySalesByCategoryByItem_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LanguageRM.Set_Language(Me)

        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        lbBranchCode.Text = sALL

        lbGMgrCode.Text = sALL
        lbMgr.Text = sALL

        lbSup.Text = sALL
        lbSalesCode.Text = sALL

        LoadBranchShow()
        LoadGMShowShow()
        LoadMGRShow()
        LoadSupervisorShow()
        LoadSalesShow()

        ChkPC_Transaction.Checked = True
        ChkPDA_Transaction.Checked = True

        pnlViewGraph.Visible = False

        ' SUMMARY_DAILY_SALES2 shows the cancel-status group and the graph panel and hides the OB
        ' option; every other name does the reverse.
        If RptName = "SUMMARY_DAILY_SALES2" Then
            GroupBox8_CancelStatusOnly.Visible = True
            chkSUMMARY_DAILY_SALES_OB.Visible = False
            pnlViewGraph.Visible = True
        Else
            GroupBox8_CancelStatusOnly.Visible = False
            chkSUMMARY_DAILY_SALES_OB.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Joins each BranchCode through CSQ with commas into Lp_BranchCode, e.g. rows B1 and B2 give
    ''' CSQ("B1") &amp; "," &amp; CSQ("B2"); an empty table leaves the list as "".
    ''' </summary>
    Private Sub LoadBranchShow()
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()

        Dim j As Integer
        Dim _BranchCode_Name As String
        For j = 0 To dt.Rows.Count - 1
            _BranchCode_Name = dt.Rows(j)("BranchCode")
            Lp_BranchCode = Lp_BranchCode & CSQ(_BranchCode_Name) & ","
        Next
        ' Drops the trailing comma; the guard keeps Substring from failing on an empty list.
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub
    Private Sub LoadGMShowShow()
        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr()

        Dim j As Integer
        Dim _GMCode_Name As String
        For j = 0 To dt.Rows.Count - 1
            _GMCode_Name = dt.Rows(j)("EmpCode")
            Lp_GMCode = Lp_GMCode & CSQ(_GMCode_Name) & ","
        Next
        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If
    End Sub
    Private Sub LoadMGRShow()
        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup()

        Dim j As Integer
        Dim _MGR_Name As String
        For j = 0 To dt.Rows.Count - 1
            _MGR_Name = dt.Rows(j)("EmpCode")
            Lp_MGRCode = Lp_MGRCode & CSQ(_MGR_Name) & ","
        Next
        ' Appends CSQ("") before trimming, so the manager list is never empty, e.g. one row M1
        ' gives CSQ("M1") & "," & CSQ("").
        Lp_MGRCode = Lp_MGRCode & CSQ("") & ","
        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If
    End Sub
    Private Sub LoadSupervisorShow()
        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor()

        Dim j As Integer
        Dim _SupCode_Name As String
        For j = 0 To dt.Rows.Count - 1
            _SupCode_Name = dt.Rows(j)("EmpCode")
            Lp_SupCode = Lp_SupCode & CSQ(_SupCode_Name) & ","
        Next
        If Lp_SupCode <> "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If
    End Sub
    Private Sub LoadSalesShow()
        Lp_SalesCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSales(False)

        Dim j As Integer
        Dim _SalesCode_Name As String
        For j = 0 To dt.Rows.Count - 1
            _SalesCode_Name = dt.Rows(j)("EmpCode")
            Lp_SalesCode = Lp_SalesCode & CSQ(_SalesCode_Name) & ","
        Next
        If Lp_SalesCode <> "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If
    End Sub
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim f As New frmLookupBranch_New
        ' The shared code is cleared before the dialog opens, so the label can only receive a
        ' value set while the dialog ran; on cancel it stays cleared but the label is untouched.
        _BrancCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = _BrancCode
            ' Moves focus to the next control once the choice is made.
            SendKeys.Send("{TAB}")
            ' Earlier picks below the branch no longer apply, so every lower level returns to the
            ' all word and has its list rebuilt.
            lbGMgrCode.Text = sALL

            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL


            LoadGMShowShow()
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()

        End If
        f.Dispose()
    End Sub

    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        btnSearchGM.Click
        Dim f As New frmLookupGM_New
        _GMCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbGMgrCode.Text = _GMCode
            SendKeys.Send("{TAB}")

            ' A new general manager resets only manager, supervisor and sales; the branch is kept.
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL

            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()

        End If
        f.Dispose()
    End Sub
   

    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim f As New frmLookupSales_New
        ' Sales is the lowest level, so a pick here changes only its own label and reloads
        ' nothing.
        _SalesCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbSalesCode.Text = _SalesCode
            SendKeys.Send("{TAB}")
        End If
        f.Dispose()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim f As New frmLookupMGR_New
        _MGRCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbMgr.Text = _MGRCode
            SendKeys.Send("{TAB}")

            ' A new manager resets supervisor and sales only.
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadSupervisorShow()
            LoadSalesShow()

        End If
        f.Dispose()
    End Sub

    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim f As New frmLookupSup_New
        _SupCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbSup.Text = _SupCode
            SendKeys.Send("{TAB}")
            ' A new supervisor resets sales only.
            lbSalesCode.Text = sALL
            LoadSalesShow()
        End If
        f.Dispose()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        PrintReport(True)
    End Sub

    Private Sub PrintReport(ByVal Preview As Boolean)
        Dim FromD As String
        ' Closes any previously loaded report so the next Load starts from a fresh document.
        ReportObj.Report.Close()

        Dim i As Integer
        Dim sBrnCode, sGMCode, sGMCode_Name, sMgrCode, sMgrCode_Name, sSupCode, sSupCode_Name, sSalesCode, sSalesCode_Name As String
        Dim VatType As String
        Dim sBrnCode_T As String
        Dim sSalesCode_T As String

        ' When the branch label shows the all word, _BrancCode becomes the plain comma-joined
        ' codes without CSQ, e.g. B1 and B2 give "B1,B2".
        If _LP_Branch_Chk = True And (lbBranchCode.Text.Trim = "ALL" Or lbBranchCode.Text.Trim = "ทั้งหมด") Then
            Dim d As Integer
            dt = BranchObj.Select_BranchLookup()
            For d = 0 To dt.Rows.Count - 1
                sBrnCode = dt.Rows(d)("BranchCode").ToString
                sBrnCode = sBrnCode & ","
                sBrnCode_T = sBrnCode_T & sBrnCode
            Next
            ' With no rows, the trim is skipped and _BrancCode keeps its previous value.
            If dt.Rows.Count > 0 Then
            sBrnCode_T = sBrnCode_T.Substring(0, sBrnCode_T.Length - 1)
            _BrancCode = sBrnCode_T
            End If


        ElseIf _LP_Branch_Chk = False And (lbBranchCode.Text.Trim = "ALL" Or lbBranchCode.Text.Trim = "ทั้งหมด") Then
            Dim d As Integer
            dt = BranchObj.Select_BranchLookup()
            For d = 0 To dt.Rows.Count - 1
                sBrnCode = dt.Rows(d)("BranchCode").ToString
                sBrnCode = sBrnCode & ","
                sBrnCode_T = sBrnCode_T & sBrnCode

            Next

            If dt.Rows.Count > 0 Then
                sBrnCode_T = sBrnCode_T.Substring(0, sBrnCode_T.Length - 1)
                _BrancCode = sBrnCode_T

            End If


        Else
            ' A specific branch is shown, so _BrancCode takes the whole shared branch list.
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)
            _BrancCode = Lp_BranchCode
        End If


        ' Sales codes are fetched for the current supervisor list and joined with commas, the same
        ' way as the branch codes.
        dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)


        For i = 0 To dt.Rows.Count - 1
            sSalesCode = dt.Rows(i)("EmpCode").ToString

            sSalesCode = sSalesCode & ","
            sSalesCode_T = sSalesCode_T & sSalesCode

        Next
        If dt.Rows.Count > 0 Then
            sSalesCode_T = sSalesCode_T.Substring(0, sSalesCode_T.Length - 1)
            ' The all word selects the full joined sales list; otherwise the picked label text is
            ' used. Both sit inside the row check, so with no rows _SalesCode keeps its old value.
            If lbSalesCode.Text = "ALL" Or lbSalesCode.Text = "ทั้งหมด" Then

                _SalesCode = sSalesCode_T
            Else
                _SalesCode = lbSalesCode.Text.Trim
            End If
        End If

        If rdoIncludingCR.Checked = True Then
            xStatus_Sales = "Y"
        Else
            xStatus_Sales = "N"
        End If

        ' VatType is only used by the SUMMARY_DAILY_SALES branch below.
        VatType = SysConfObj.GetVatType()
 

        If _rptname = "SUMMARY_DAILY_SALES" Then
            ' The OB checkbox picks the OB layout and appends "(OB)" to the title taken from the
            ' caption.
            If chkSUMMARY_DAILY_SALES_OB.Checked = True Then
                ReportObj.Report.Load(Application.StartupPath & "\Report_New\Custom_SummarySalesReport\CUSTOM_SummaryDailySales_New(OB).rpt")
                ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text & "(OB)")
            Else
                ReportObj.Report.Load(Application.StartupPath & "\Report_New\Custom_SummarySalesReport\CUSTOM_SummaryDailySales_New.rpt")
                ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)
            End If
            ReportObj.Report.SetParameterValue("Status_EV_IV", VatType)
        ElseIf _rptname = "SUMMARY_DAILY_SALES2" Then

            ' The cancelled-only choice picks a separate layout; Enable_Graph is set only for the
            ' non-cancelled file.
            If chkC.Checked Then
                ReportObj.Report.Load(Application.StartupPath & "\Report_New\Custom_SummarySalesReport\CUSTOM_SummaryDailySalesBySalesNoDateCust_New_Cancel.rpt")
                ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text & "(Canceled)")
            Else

                ReportObj.Report.Load(Application.StartupPath & "\Report_New\Custom_SummarySalesReport\CUSTOM_SummaryDailySalesBySalesNoDateCust_New.rpt")
                ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)
                ReportObj.Report.SetParameterValue("Enable_Graph", chbEnableGraph.Checked)
            End If
            ' Sales_x receives the label text, which may be the all word rather than a code.
            ReportObj.Report.DataDefinition.FormulaFields("Sales_x").Text = CSQ(lbSalesCode.Text)
        ElseIf _rptname = "DAILY_SALES_CR" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\New\CUSTOM_DailySalesCR.rpt")
        ElseIf _rptname = "DAILY_SALES_OB" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\New\CUSTOM_DailySalesOB.rpt")
        ElseIf _rptname = "SUMMARY_CASE_INSURANCE" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\CUSTOM_SummaryCaseInsurance.rpt")
        ElseIf _rptname = "SUMMARY_CASE_INSURANCE_CR" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\CUSTOM_CaseInsuranceCR.rpt")
        ElseIf _rptname = "SUMMARY_CASE_REFUND" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\CUSTOM_SummaryCaseRefund.rpt")
        ElseIf _rptname = "SUMMARY_BUY_BOTTLE" Then
            ReportObj.Report.Load(Application.StartupPath & "\Report\CUSTOM_SummaryBuyBottle.rpt")
        End If


        ' Builds the source filter, e.g. both boxes ticked gives "PC,PDA", only PDA gives "PDA",
        ' and neither gives "".
        Dim X As String = ""
        If ChkPC_Transaction.Checked Then
            X = "PC,"        
        End If
        If ChkPDA_Transaction.Checked Then
            X = X & "PDA,"          
        End If
        If X.Length > 0 Then
            X = X.Substring(0, X.Length - 1)
        End If
        ReportObj.Report.DataDefinition.FormulaFields("FFlag1").Text = CSQ(X)
        ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(_SalesCode)

        ' FromD is reused: it first holds the formatted start date, then the end date.
        FromD = ConvertDateFormat(DTPFromDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(FromD)
        FromD = ConvertDateFormat(DTPToDate.Value)
        ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(FromD)
        ReportObj.Report.DataDefinition.FormulaFields("BranchCode").Text = CSQ(_BrancCode)
        ' The From*No fields get the label text as shown, so they carry either a chosen code or
        ' the all word.
        ReportObj.Report.DataDefinition.FormulaFields("FromBranchNo").Text = CSQ(lbBranchCode.Text)

        ReportObj.Report.DataDefinition.FormulaFields("FromGMgrNo").Text = CSQ(lbGMgrCode.Text)

        ReportObj.Report.DataDefinition.FormulaFields("FromMgrNo").Text = CSQ(lbMgr.Text)

        ReportObj.Report.DataDefinition.FormulaFields("FromSupNo").Text = CSQ(lbSup.Text)
        ' VATRate is assigned as returned, without CSQ, unlike the other fields.
        ReportObj.Report.DataDefinition.FormulaFields("VATRate").Text = SysConfObj.GetVatRate()

        ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)

        ' The connection is set only after all fields and parameters are filled, right before the
        ' preview.
        ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
        ReportObj.PreviewReport()
    End Sub

    Private Sub chkC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC.CheckedChanged

    End Sub

    ''' <summary>
    ''' While cancelled-only is ticked, the graph panel is hidden and disabled, since the cancelled
    ''' layout receives no Enable_Graph value.
    ''' </summary>
    Private Sub chkC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkC.Click
        Try
            pnlViewGraph.Enabled = Not chkC.Checked
            pnlViewGraph.Visible = Not chkC.Checked
        Catch ex As Exception

        End Try
       
    End Sub
End Class
