''' <summary>
''' Sets up and prints a family of sales, tax and expense reports, choosing the report file and its
''' on-screen options from RptName. On load it sets every filter label to "ALL" and fills the shared
''' code lists (Lp_BranchCode, Lp_GMCode, Lp_MGRCode, Lp_SupCode, Lp_SalesCode, Lp_ClassCode,
''' Lp_CatCode) from lookups. It then shows or hides panels for the chosen report. The lookup
''' buttons and the branch combo each narrow one filter and reset every filter below it to ALL,
''' reloading the lower lists. The chain runs branch, general manager, manager, supervisor,
''' salesman, and separately class then category. Preview turns each filter into a comma-joined code
''' list and writes the lists, dates, status flags and titles into the report's formula fields and
''' parameters, then connects the report and previews it. RptName must be set before Load, because
''' both Load and PrintSalesRpt call ToUpper on it.
''' </summary>
Public Class frmRptSale_New

    Dim BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public ClassObj As New ProductClass
    Public CategoryObj As New Category
    ''' <summary>
    ''' Scratch table shared by every loader and by PrintSalesRpt; each call replaces it, so it only
    ''' ever holds the result of the last lookup made.
    ''' </summary>
    Dim dt As New DataTable
    Dim dtBranch As New DataTable
    ''' <summary>
    ''' Credit-note filter sent to the reports as Chk_CN: "Y" when credit notes are included, "N"
    ''' otherwise, and "CN" for credit notes only; it is filled in PrintSalesRpt just before the
    ''' report is built.
    ''' </summary>
    Dim xStatus_Sales As String
    Dim ReportObj As New ReportUtility
    Private _rptname As String

    Dim O_BranchCode As String
    Dim O_BranchName As String
    ''' <summary>
    ''' Set when a branch is chosen through the lookup or the combo; PrintSalesRpt reads it only to
    ''' choose between its two "ALL" branch cases, and both of those rebuild the full branch list.
    ''' </summary>
    Dim _LP_Branch_Chk As Boolean
    Dim _LP_GM_Chk As Boolean
    Dim _LP_MGR_Chk As Boolean
    Dim _LP_SUP_Chk As Boolean
    Dim _LP_SALES_Chk As Boolean
    Dim TotalBranch As String
    ''' <summary>
    ''' Text shown for an unfiltered choice, "ALL" or its Thai form depending on Use_Language; every
    ''' filter test in PrintSalesRpt compares a label's text against it.
    ''' </summary>
    Dim sALL As String
    ''' <summary>
    ''' Read from system config in Load and passed as Sys_Print_CompanyAddress to the SALES_TAX and
    ''' SALES_TAX_FULL reports; it stays "0" until Load runs.
    ''' </summary>
    Dim Use_Print_CompanyAddress As String = "0"

    ''' <summary>
    ''' Report key chosen by the caller. Most selects compare it in upper case, so
    ''' "sumsales_cate_item" picks the same report as "SUMSALES_CATE_ITEM".
    ''' </summary>
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    ''' <summary>
    ''' The lookup dialog leaves its pick in the shared _BrancCode, which is cleared first; after a
    ''' cancel it stays empty and the labels are not touched.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim f As New frmLookupBranch_New
        _BrancCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            Me.lbBranchCode.Text = _BrancCode
            ' Focus moves on, then every filter below branch returns to ALL and its list is
            ' rebuilt, so no lower label keeps a code chosen under the previous branch.
            SendKeys.Send("{TAB}")
            Me.lbGMgrCode.Text = sALL
            Me.lbMgr.Text = sALL
            Me.lbSup.Text = sALL
            Me.lbSalesCode.Text = sALL
            LoadGMShowShow()
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Same pattern one level down: a picked general manager resets manager, supervisor and
    ''' salesman to ALL and reloads their lists, while the branch is left as it was.
    ''' </summary>
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Dim f As New frmLookupGM_New
        _GMCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.lbGMgrCode.Text = _GMCode
            SendKeys.Send("{TAB}")
            Me.lbMgr.Text = sALL
            Me.lbSup.Text = sALL
            Me.lbSalesCode.Text = sALL
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        f.Dispose()
    End Sub

    Private Sub frmRptSale_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' sALL is fixed here, before any label is set, because every later "ALL" test compares
        ' label text against it.
        Call Set_Language(Me)
        If Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        Me.lbBranchCode.Text = sALL
        Me.lbGMgrCode.Text = sALL
        Me.lbMgr.Text = sALL
        Me.lbSup.Text = sALL
        Me.lbSalesCode.Text = sALL
        Me.lbClass.Text = sALL
        Me.lbCategory.Text = sALL
        ' Every shared code list is filled up front, so a preview with no filter narrowed still
        ' has complete lists to send.
        LoadBranchShow()
        LoadGMShowShow()
        LoadMGRShow()
        LoadSupervisorShow()
        LoadSalesShow()
        LoadClassShow()
        LoadCategoryShow()

        ' With temporary bills enabled in config, the tax reports show the VAT choice and all
        ' other reports show the temporary bill options; with it disabled, both panels stay
        ' hidden.
        Dim f As New SysConf
        'Temporary Bill
        If f.Get_SystemConfig_Value1("Use_Temporary_Bill") = "1" Then
            Select Case RptName.ToUpper
                Case "SALES_TAX", "SALES_TAX_FULL"
                    pnlTempBill.Enabled = False
                    pnlTempBill.Visible = False
                    pnlVAT.Enabled = True
                    pnlVAT.Visible = True
                Case Else
                    pnlTempBill.Enabled = True
                    pnlTempBill.Visible = True
                    pnlVAT.Enabled = False
                    pnlVAT.Visible = False
            End Select
        Else
            pnlTempBill.Enabled = False
            pnlTempBill.Visible = False
            pnlVAT.Enabled = False
            pnlVAT.Visible = False
        End If

        ' This select runs after the temporary bill one and sets pnlVAT again, so pnlVAT ends
        ' visible for SALES_TAX and SALES_TAX_FULL and hidden for every other report whatever the
        ' config says. Credit-note-only is offered only for these two reports.
        Select Case RptName.ToUpper
            Case "SALES_TAX", "SALES_TAX_FULL"
                rdoCreditNoteOnly.Enabled = True
                rdoCreditNoteOnly.Visible = True
                pnlVAT.Enabled = True
                pnlVAT.Visible = True
            Case Else
                rdoCreditNoteOnly.Enabled = False
                rdoCreditNoteOnly.Visible = False
                pnlVAT.Enabled = False
                pnlVAT.Visible = False
        End Select

        ' Expense and purchase tax hide the main filter panel, the transaction source panel and
        ' the temporary bill panel. Hiding pnlTransactionSource also keeps FFlag1 unset, because
        ' PrintSalesRpt checks that panel's visibility.
        If RptName.ToUpper = "EXPENSE" Or RptName.ToUpper = "Purchase_TAX".ToUpper Then
            Panel1.Enabled = False
            Panel1.Visible = False
            pnlTransactionSource.Visible = False
            pnlTempBill.Visible = False
        End If

        ' The sum-all-salesmen, bill discount and order-booking options belong only to the
        ' category/item summary.
        If RptName.ToUpper = "SUMSALES_CATE_ITEM" Then
            chkSumAllSelectSalesman.Visible = True
            chkBillDiscount.Visible = True
            chkSUMMARY_DAILY_SALES_OB.Visible = True
        Else
            chkSumAllSelectSalesman.Visible = False
            chkBillDiscount.Visible = False
            chkSUMMARY_DAILY_SALES_OB.Visible = False
        End If

        ' Free-item and graph options start hidden; the select below turns on only those that fit
        ' the chosen report.
        chkFreeItemIncluding.Visible = False

        pnlOption.Visible = False
        pnlViewGraph.Visible = False

        Select Case RptName.ToString.ToUpper
            Case "SUMSALES_CLASS_CATE"
                chkFreeItemIncluding.Enabled = True
                chkFreeItemIncluding.Visible = True

            Case "SUMSALES_CATE_ITEM"
                chkFreeItemIncluding.Visible = False
            Case "SUMSALES_DATE_SALES"
                chkFreeItemIncluding.Visible = False
                pnlOption.Visible = True
                pnlViewGraph.Visible = True
            Case "SALES_SALES_DATE_CUST"
                pnlViewGraph.Visible = True
        End Select

        ' Both transaction sources start checked, so FFlag1 is "PC,PDA" unless the user clears
        ' one.
        ChkPC_Transaction.Checked = True
        ChkPDA_Transaction.Checked = True

        Use_Print_CompanyAddress = f.Get_SystemConfig_Value1_Encypt_Check("Use_Print_CompanyAddress")
    End Sub

    ''' <summary>
    ''' Builds Lp_BranchCode by passing each BranchCode through CSQ and joining the results with
    ''' commas, then cutting the trailing comma. For codes A and B the result is CSQ("A") &amp; ","
    ''' &amp; CSQ("B"); with no rows it stays empty.
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim sBranchCode As String
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()
        For i As Integer = 0 To dt.Rows.Count - 1
            sBranchCode = dt.Rows(i).Item("BranchCode")
            Lp_BranchCode = Lp_BranchCode & CSQ(sBranchCode) & ","
        Next
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same join over the general manager lookup, into Lp_GMCode.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Dim sGMCode As String
        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr
        For i As Integer = 0 To dt.Rows.Count - 1
            sGMCode = dt.Rows(i).Item("EmpCode")
            Lp_GMCode = Lp_GMCode & CSQ(sGMCode) & ","
        Next
        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same join into Lp_MGRCode, except that CSQ("") is appended as a last entry, so the list
    ''' holds at least that one item even when no manager rows come back.
    ''' </summary>
    Private Sub LoadMGRShow()
        Dim sMGRCode As String
        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup()
        For i As Integer = 0 To dt.Rows.Count - 1
            sMGRCode = dt.Rows(i).Item("EmpCode")
            Lp_MGRCode = Lp_MGRCode & CSQ(sMGRCode) & ","
        Next
        Lp_MGRCode = Lp_MGRCode & CSQ("") & ","
        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same join over the supervisor lookup, into Lp_SupCode.
    ''' </summary>
    Private Sub LoadSupervisorShow()
        Dim sSupCode As String
        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor()
        For i As Integer = 0 To dt.Rows.Count - 1
            sSupCode = dt.Rows(i).Item("EmpCode")
            Lp_SupCode = Lp_SupCode & CSQ(sSupCode) & ","
        Next
        If Lp_SupCode <> "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same join over the salesman lookup, called with False, into Lp_SalesCode.
    ''' </summary>
    Private Sub LoadSalesShow()
        Dim sSalesCode As String
        Lp_SalesCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        For i As Integer = 0 To dt.Rows.Count - 1
            sSalesCode = dt.Rows(i).Item("EmpCode")
            Lp_SalesCode = Lp_SalesCode & CSQ(sSalesCode) & ","
        Next
        If Lp_SalesCode <> "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same join over the product class lookup, into Lp_ClassCode.
    ''' </summary>
    Private Sub LoadClassShow()
        Dim sClsCode As String
        Lp_ClassCode = ""
        dt = ClassObj.Select_ClassLookup()
        For i As Integer = 0 To dt.Rows.Count - 1
            sClsCode = dt.Rows(i).Item("ClassCode")
            Lp_ClassCode = Lp_ClassCode & CSQ(sClsCode) & ","
        Next
        If Lp_ClassCode <> "" Then
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Same join over the category lookup, into Lp_CatCode.
    ''' </summary>
    Private Sub LoadCategoryShow()
        Dim sCatCode As String
        Lp_CatCode = ""
        dt = CategoryObj.Select_LookUpCategory
        For i As Integer = 0 To dt.Rows.Count - 1
            sCatCode = dt.Rows(i).Item("CategoryCode")
            Lp_CatCode = Lp_CatCode & CSQ(sCatCode) & ","
        Next
        If Lp_CatCode <> "" Then
            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' A picked manager resets supervisor and salesman to ALL and reloads both lists.
    ''' </summary>
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim f As New frmLookupMGR_New
        _MGRCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.lbMgr.Text = _MGRCode
            SendKeys.Send("{TAB}")
            Me.lbSup.Text = sALL
            Me.lbSalesCode.Text = sALL
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        f.Dispose()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A picked supervisor resets only the salesman filter and reloads its list.
    ''' </summary>
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim f As New frmLookupSup_New
        _SupCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.lbSup.Text = _SupCode
            SendKeys.Send("{TAB}")
            Me.lbSalesCode.Text = sALL
            LoadSalesShow()
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Salesman is last in the chain, so a pick here resets nothing below it.
    ''' </summary>
    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim f As New frmLookupSales_New
        _SalesCode = ""
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _LP_SALES_Chk = True
            Me.lbSalesCode.Text = _SalesCode
            SendKeys.Send("{TAB}")
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' A picked class resets category to ALL and reloads the category list.
    ''' </summary>
    Private Sub btnSearchClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchClass.Click
        Dim f As New frmLookupClass_New
        _ClassCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.lbClass.Text = _ClassCode
            SendKeys.Send("{TAB}")
            Me.lbCategory.Text = sALL
            LoadCategoryShow()
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Category is last in the product chain, so nothing below it is reset.
    ''' </summary>
    Private Sub btnSearchCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCat.Click
        Dim f As New frmLookupCategory_New
        _CatCode = ""
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.lbCategory.Text = _CatCode
            SendKeys.Send("{TAB}")
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Only SALES_TAX_FULL has the single-month rule; every other report goes straight to
    ''' PrintSalesRpt.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Select Case RptName.ToUpper
            Case "SALES_TAX_FULL"
                ' Month and year are compared: 1 March to 31 March passes, while 31 March
                ' to 1 April is refused.
                If Me.DTPFromDate.Value.Month <> Me.DTPToDate.Value.Month OrElse Me.DTPFromDate.Value.Year <> Me.DTPToDate.Value.Year Then
                    MessageBox.Show("Invalid date range.!!!" & vbCrLf & _
                    "Please select date.", "Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
        End Select

        Call PrintSalesRpt(True)
    End Sub
    ''' <summary>
    ''' Turns the filter labels into code lists in the shared _BrancCode, _SalesCode, _ClassCode and
    ''' _CatCode, loads the report file for RptName, fills its fields and parameters, connects it
    ''' and previews it.
    ''' </summary>
    Private Sub PrintSalesRpt(ByVal Preview As Boolean)
        Dim i As Integer
        Dim sBranchCode, TotalBranchCode, strCCT As String

        Dim sSalesCode, TotalSalesCode As String
        Dim sClsCode, TotalclsCode As String
        Dim sCatCode, TotalCatCode As String

        Dim xStatusVat As String = ""
        Dim xStatusNvat As String
        Dim xStatusAll As String

        Dim xFlag1 As String

        Dim xStatusCHK_VAT As String

        '*****************Branch Code***************
        If _LP_Branch_Chk = True And Me.lbBranchCode.Text.Trim = sALL Then
            ' With the branch label at ALL, the full branch list is rebuilt without CSQ; codes 01
            ' and 02 give "01,02", a plain form unlike Lp_BranchCode.
            dt = BranchObj.Select_BranchLookup
            For i = 0 To dt.Rows.Count - 1
                sBranchCode = dt.Rows(i).Item("BranchCode").ToString
                TotalBranchCode = TotalBranchCode & sBranchCode & ","
            Next
            TotalBranchCode = TotalBranchCode.Substring(0, TotalBranchCode.Length - 1)
            _BrancCode = TotalBranchCode
        ElseIf _LP_Branch_Chk = False And Me.lbBranchCode.Text.Trim = sALL Then
            dt = BranchObj.Select_BranchLookup
            For i = 0 To dt.Rows.Count - 1
                sBranchCode = dt.Rows(i).Item("BranchCode").ToString
                TotalBranchCode = TotalBranchCode & sBranchCode & ","
            Next
            ' Zero rows leave TotalBranchCode empty and leave _BrancCode as it was.
            If dt.Rows.Count > 0 Then
                TotalBranchCode = TotalBranchCode.Substring(0, TotalBranchCode.Length - 1)
                _BrancCode = TotalBranchCode
            End If
        Else
            ' With a specific branch, the whole of Lp_BranchCode, as last built by the combo or
            ' the loaders, becomes _BrancCode.
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length)
            _BrancCode = Lp_BranchCode
        End If
        '************Sales Code**************
        dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)
        ' Salesmen are fetched for the current Lp_SupCode. With the label at ALL every returned
        ' code is sent; otherwise the label's single code is sent. If no row comes back,
        ' _SalesCode keeps its earlier value even when a salesman was picked.
        For i = 0 To dt.Rows.Count - 1
            sSalesCode = dt.Rows(i).Item("EmpCode").ToString
            TotalSalesCode = TotalSalesCode & sSalesCode & ","
        Next
        If dt.Rows.Count > 0 Then
            TotalSalesCode = TotalSalesCode.Substring(0, TotalSalesCode.Length - 1)
            If Me.lbSalesCode.Text = sALL Then
                _SalesCode = TotalSalesCode
            Else
                _SalesCode = Me.lbSalesCode.Text.Trim
            End If
        End If
        '*****************Class Code***************
        If Me.lbClass.Text.Trim = sALL Then
            ' ALL gives a plain comma list of every class. The empty check keeps Substring off an
            ' empty string when the lookup returns no rows.
            dt = ClassObj.Select_ClassLookup
            For i = 0 To dt.Rows.Count - 1
                sClsCode = dt.Rows(i).Item("ClassCode").ToString
                TotalclsCode = TotalclsCode & sClsCode & ","
            Next
            If TotalclsCode <> "" Then TotalclsCode = TotalclsCode.Substring(0, TotalclsCode.Length - 1)
            _ClassCode = TotalclsCode
        Else
            ' A picked class sends the shared Lp_ClassCode whole as _ClassCode.
            Lp_ClassCode = Lp_ClassCode.Substring(0, Lp_ClassCode.Length)
            _ClassCode = Lp_ClassCode
        End If
        '*****************Category***************
        If Me.lbCategory.Text.Trim = sALL Then
            ' Category follows the class pattern: with the label at ALL it sends a plain list of
            ' every category, otherwise the whole of Lp_CatCode.
            dt = CategoryObj.Select_LookUpCategory
            For i = 0 To dt.Rows.Count - 1
                sCatCode = dt.Rows(i).Item("CategoryCode").ToString
                TotalCatCode = TotalCatCode & sCatCode & ","
            Next
            If TotalCatCode <> "" Then TotalCatCode = TotalCatCode.Substring(0, TotalCatCode.Length - 1)
            _CatCode = TotalCatCode
        Else
            Lp_CatCode = Lp_CatCode.Substring(0, Lp_CatCode.Length)
            _CatCode = Lp_CatCode
        End If

        '********************NET_Sales*************
        xStatusVat = "Net Sales (Ex. Vat)"
        ' Caption texts for the Net_Sales, Net_Sales_EV and VatTotal parameters; the "Ex. Vat"
        ' text goes to Net_Sales_EV.
        xStatusNvat = "Net Sales (In. Vat)"
        xStatusAll = "Vat"
        '********************END******************


        If Me.rdoIncludingCR.Checked = True Then
            ' "Y" when credit notes are included, "N" otherwise; a credit-note-only choice then
            ' overrides either value with "CN".
            xStatus_Sales = "Y"
        Else
            xStatus_Sales = "N"
        End If


        '******************** Credit Note Only *************
        If Me.rdoCreditNoteOnly.Checked = True Then
            xStatus_Sales = "CN"
        End If

        ' Chk_VAT for SALES_TAX is "IV,EV" for VAT, "NV" for non-VAT, and empty when neither
        ' option is checked.
        xStatusCHK_VAT = ""
        If Me.rdoVAT.Checked Then
            xStatusCHK_VAT = "IV,EV"
        ElseIf Me.rdoNONVAT.Checked Then
            xStatusCHK_VAT = "NV"
        End If
        xFlag1 = ""
        Try
            ' ReportObj is reused on every preview, so its previous report is closed before the
            ' next Load.
            ReportObj.Report.Close()
            Select Case RptName.ToUpper
                Case "SUMSALES_DATE_SALES"
                    ' Builds a PDF path under REPORT_PDF whose name carries the current date and
                    ' time.
                    strCCT = Application.StartupPath & "\REPORT_PDF\" & "SummarySalesBySalesNo_" & CV.StringDateEN(Now, "-") & "_" & CV.StringTimeHHMM(Now, "-") & ".PDF"

                    ' Chooses the pay-type layout or the standard one; only the standard layout
                    ' receives Enable_Graph.
                    If chbViewByPayType.Checked = True Then
                        ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SumSalesByDateSalesNo1_New_PayType.rpt")
                    Else
                        ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SumSalesByDateSalesNo1_New.rpt")
                        ReportObj.Report.SetParameterValue("Enable_Graph", chbEnableGraph.Checked)
                    End If
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)

                Case "SALES_SALES_DATE_CUST"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SumSaleNoByDateByCust_New.rpt")
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType())
                    ReportObj.Report.SetParameterValue("Enable_Graph", chbEnableGraph.Checked)
                Case "SUM_SALESPLAN_TRAN"
                    ReportObj.Report.Load(Application.StartupPath & "\Report\STD_SalesPlanTran.rpt")
                Case "SUM_DAILY_SALES"
                    ReportObj.Report.Load(Application.StartupPath & "\Report\SummaryDailySales.rpt")
                Case "DAILY_SALES"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\STD_DialySales_New.rpt")
                Case "SUMSALES_CATE_ITEM"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SumSalesByCateItem_New.rpt")
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ' Each later Load replaces the report loaded before it, and the title is set
                    ' again on the new report. With both boxes checked, the order-booking layout
                    ' wins and its title gains "(Order Booking)".
                    If chkSumAllSelectSalesman.Checked Then
                        ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SumSalesByCateItem_New_SumAllSales.rpt")
                        ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    End If
                    If chkSUMMARY_DAILY_SALES_OB.Checked Then
                        ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SumSalesByCateItem_New_OB.rpt")
                        ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text & "(Order Booking)")
                    End If

                    ' These fields go into whichever of the three layouts was loaded last.
                    ReportObj.Report.DataDefinition.FormulaFields.Item("Sales_x").Text = CSQ(Me.lbSalesCode.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassNo").Text = CSQ(Me.lbClass.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("Class_x").Text = CSQ(Me.lbClass.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("CatCode").Text = CSQ(_CatCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType())
                    ReportObj.Report.DataDefinition.FormulaFields.Item("chkFreeIncluding").Text = CSQ(IIf(chkFreeItemIncluding.Checked, "Yes", "No"))
                    ReportObj.Report.DataDefinition.FormulaFields.Item("chkBillDiscountDps").Text = CSQ(IIf(chkBillDiscount.Checked, "Yes", "No"))
                Case "SUMSALES_CLASS_CATE"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SumSalesByClass_Cate_New.rpt")
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassNo").Text = CSQ(_ClassCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("ClassNo_x").Text = CSQ(Me.lbClass.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("VATType").Text = CSQ(SysConfObj.GetVatType())
                    ReportObj.Report.DataDefinition.FormulaFields.Item("chkFreeIncluding").Text = CSQ(IIf(chkFreeItemIncluding.Checked, "Yes", "No"))
                Case "SALES_TAX"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SalesTax_New.rpt")
                    ReportObj.Report.DataDefinition.FormulaFields.Item("SalesNo_x").Text = CSQ(Me.lbSalesCode.Text)
                    ' The tax report receives the branch code list and the combo's displayed text
                    ' as its branch name.
                    ReportObj.Report.SetParameterValue("R_BranchCode", _BrancCode)
                    ReportObj.Report.SetParameterValue("R_BranchName", cmbBranch.Text)
                    ReportObj.Report.SetParameterValue("Sys_Print_CompanyAddress", Use_Print_CompanyAddress)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("Chk_VAT").Text = CSQ(xStatusCHK_VAT)
                Case "Purchase_TAX".ToUpper
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SalesTax_New_Purchase.rpt")
                    ReportObj.Report.DataDefinition.FormulaFields.Item("SalesNo_x").Text = CSQ(Me.lbSalesCode.Text)
                    ReportObj.Report.SetParameterValue("R_BranchCode", _BrancCode)
                    ReportObj.Report.SetParameterValue("R_BranchName", cmbBranch.DisplayMember)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)
                Case "BLOCKED_SALES_ORDER"
                    ReportObj.Report.Load(Application.StartupPath & "\Report\ZALDEREL_Blocked.rpt")
                Case "EXPENSE"
                    ReportObj.Report.Load(Application.StartupPath & "\Report\Expense.rpt")
                    ReportObj.Report.DataDefinition.FormulaFields.Item("GetTitle").Text = CSQ(XpCaption1.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("SalesNo_x").Text = CSQ(Me.lbSalesCode.Text)
                Case "SALES_TAX_FULL"
                    ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SalesTax_New_DORLEDEX.rpt")
                    ReportObj.Report.SetParameterValue("Sys_Print_CompanyAddress", Use_Print_CompanyAddress)
                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)
            End Select

            ' From here on, fields are set on whatever report was loaded. Any exception from
            ' loading or setting a field is caught below and shown in a message box, and no
            ' preview opens.
            ReportObj.Report.DataDefinition.FormulaFields.Item("SalesNo").Text = CSQ(_SalesCode)


            Dim xFromDate As String
            ' Both dates go through ConvertDateFormat; the same variable carries the from date and
            ' then the to date.
            xFromDate = ConvertDateFormat(DTPFromDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields.Item("FromDate").Text = CSQ(xFromDate)
            xFromDate = ConvertDateFormat(DTPToDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields.Item("ToDate").Text = CSQ(xFromDate)

            ReportObj.Report.DataDefinition.FormulaFields.Item("BranchCode").Text = CSQ(_BrancCode)

            ' Status_TempBill is "I" to include temporary bills and "O" for them only. The two
            ' boxes clear each other through their CheckedChanged handlers, so at most one
            ' applies; with neither checked, the field is not set here.
            If chbIncludeTempBill.Checked = True Then
                ReportObj.Report.DataDefinition.FormulaFields.Item("Status_TempBill").Text = CSQ("I")
            End If

            If chbTempBillOnly.Checked = True Then
                ReportObj.Report.DataDefinition.FormulaFields.Item("Status_TempBill").Text = CSQ("O")
            End If

            ' FFlag1 is sent only while the transaction source panel is visible; expense and
            ' purchase tax hide it in Load.
            If pnlTransactionSource.Visible = True Then
                If ChkPC_Transaction.Checked = True Then
                    xFlag1 = "PC,"
                End If
                If ChkPDA_Transaction.Checked = True Then
                    xFlag1 = xFlag1 & "PDA,"
                End If

                ' The trailing comma is cut: both boxes give "PC,PDA", only PDA gives "PDA", and
                ' none gives an empty string.
                If xFlag1.Length > 0 Then
                    xFlag1 = xFlag1.Substring(0, xFlag1.Length - 1)
                End If

                ReportObj.Report.DataDefinition.FormulaFields.Item("FFlag1").Text = CSQ(xFlag1)
            End If

            ' Unlike the other selects, RptName is matched here as given, so only these exact
            ' spellings match and any other casing falls to Case Else.
            Select Case RptName
                Case "SUMSALES_DATE_SALES"
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromBranchNo").Text = CSQ(_BrancCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromGMgrNo").Text = CSQ(lbGMgrCode.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromMgrNo").Text = CSQ(lbMgr.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromSupNo").Text = CSQ(lbSup.Text)
                    ReportObj.Report.SetParameterValue("Net_Sales", xStatusNvat)
                    ReportObj.Report.SetParameterValue("Net_Sales_EV", xStatusVat)
                    ReportObj.Report.SetParameterValue("VatTotal", xStatusAll)

                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)
                ' Tax and expense reports take none of the hierarchy fields or Net_Sales
                ' parameters.
                Case "SALES_TAX", "Purchase_TAX", "SALES_TAX_FULL", "EXPENSE"

                Case Else
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromBranchNo").Text = CSQ(_BrancCode)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromGMgrNo").Text = CSQ(lbGMgrCode.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromMgrNo").Text = CSQ(lbMgr.Text)
                    ReportObj.Report.DataDefinition.FormulaFields.Item("FromSupNo").Text = CSQ(lbSup.Text)
                    ReportObj.Report.SetParameterValue("Net_Sales", xStatusNvat)
                    ReportObj.Report.SetParameterValue("Net_Sales_EV", xStatusVat)

                    ReportObj.Report.SetParameterValue("Chk_CN", xStatus_Sales)
            End Select

            ' The connection is set after all fields and before the preview;
            ' Use_ReportDatabaseName is passed as both of the first two arguments.
            ReportObj.SetConnection(Use_ReportDatabaseName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            Select Case RptName.ToUpper
                Case "SUMSALES_DATE_SALES"
                    ReportObj.PreviewReport()
                Case Else
                    ReportObj.PreviewReport()
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintSalesRpt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reacts to the branch combo, sets the shared branch codes for the chosen entry, then rebuilds
    ''' every list below branch.
    ''' </summary>
    Private Sub cmbBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBranch.SelectedIndexChanged
        Dim sBranchCode As String

        Try
            Lp_BranchCode = ""

            ' With nothing selected, Lp_BranchCode becomes "0" and _BrancCode takes TotalBranch.
            If cmbBranch.SelectedIndex = -1 Then
                Lp_BranchCode = "0"
                _BrancCode = TotalBranch
            Else
                ' The first entry, or a value of "-1", is treated as all branches: Lp_BranchCode
                ' is rebuilt from every branch and the lower filters return to ALL.
                If cmbBranch.SelectedValue.ToString = "-1" OrElse cmbBranch.SelectedIndex = 0 Then
                    sBranchCode = cmbBranch.SelectedValue
                    LoadBranchShow()
                    _LP_Branch_Chk = True
                    O_BranchCode = sBranchCode
                    O_BranchName = cmbBranch.Text
                    SendKeys.Send("{TAB}")
                    Me.lbGMgrCode.Text = sALL
                    Me.lbMgr.Text = sALL
                    Me.lbSup.Text = sALL
                    Me.lbSalesCode.Text = sALL
                Else
                    ' A single branch: _BrancCode gets the raw code, and the lower filters return
                    ' to ALL.
                    sBranchCode = cmbBranch.SelectedValue
                    Lp_BranchCode = Lp_BranchCode & CSQ(sBranchCode) & ","
                    If Lp_BranchCode <> "" Then Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
                    _LP_Branch_Chk = True
                    _BrancCode = sBranchCode
                    O_BranchCode = sBranchCode
                    O_BranchName = cmbBranch.Text
                    SendKeys.Send("{TAB}")
                    Me.lbGMgrCode.Text = sALL
                    Me.lbMgr.Text = sALL
                    Me.lbSup.Text = sALL
                    Me.lbSalesCode.Text = sALL
                End If
            End If
            ' Whichever case ran above, Lp_BranchCode ends as CSQ of the selected value before the
            ' dependent lists reload.
            Lp_BranchCode = CSQ(cmbBranch.SelectedValue)

            ' Lists reload in chain order, from general manager down to salesman.
            LoadGMShowShow()
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbOKOnly, "Branch Error ! ")
        End Try
    End Sub

    ''' <summary>
    ''' Checking one temporary bill box clears the other; unchecking leaves the other as it is, so
    ''' both may end up clear.
    ''' </summary>
    Private Sub chbIncludeTempBill_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbIncludeTempBill.CheckedChanged
        If chbIncludeTempBill.Checked = True Then
            chbTempBillOnly.Checked = Not chbIncludeTempBill.Checked
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the handler above, so the two temporary bill boxes are never both checked.
    ''' </summary>
    Private Sub chbTempBillOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbTempBillOnly.CheckedChanged
        If chbTempBillOnly.Checked = True Then
            chbIncludeTempBill.Checked = Not chbTempBillOnly.Checked
        End If
    End Sub

    Private Sub GroupBoxDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBoxDate.Enter

    End Sub

    ''' <summary>
    ''' The order-booking layout replaces the sum-all layout in PrintSalesRpt, so the sum-all option
    ''' is hidden while this box is checked.
    ''' </summary>
    Private Sub chkSUMMARY_DAILY_SALES_OB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSUMMARY_DAILY_SALES_OB.CheckedChanged
        chkSumAllSelectSalesman.Visible = Not chkSUMMARY_DAILY_SALES_OB.Checked
    End Sub

End Class
