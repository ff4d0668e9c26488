' A report-filter form for the customer sales and exchange reports. Lookup dialogs write their
' chosen codes into labels, and every label starts at "ALL". Picking a branch, GM, manager or
' supervisor resets each level below it to "ALL" and rebuilds the comma-separated code lists for
' those levels. PrintSalesRpt turns the labels and combos into filter strings, then sends them
' either to the GBReport exchange routines or into a Crystal report's formula fields. The
' _LoadedAmphur and _LoadedCate flags keep the combo handlers quiet while their combos are being
' rebound.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports SteepValley.Windows.Forms

Public Class frmRptSummarySalesByCustomer

#Region "Declare Variable"
    Dim BranchObj As New Branch
    Public EmployeeObj As New Employee
    Public ClassObj As New ProductClass
    Public CategoryObj As New Category
    Public CustObj As New Customer
    Dim ProvObj As New Province
    Dim AmphurObj As New Amphur
    Dim ProdObj As New Product
    ''' <summary>
    ''' Shared scratch table. Every Load*Show routine and PrintSalesRpt overwrite it, so its rows
    ''' only last until the next of those calls.
    ''' </summary>
    Dim dt As New DataTable
    Dim dtBranch As New DataTable
    Dim ReportObj As New ReportUtility
    Private _rptname As String
    Private O_BranchCode As String
    Private O_BranchName As String
    Private _LP_Branch_Chk As Boolean
    Private _LP_GM_Chk As Boolean
    Private _LP_MGR_Chk As Boolean
    Private _LP_SUP_Chk As Boolean
    Private _LP_SALES_Chk As Boolean
    ''' <summary>
    ''' Each flag stays False until its dependent combo has been bound. The province and class
    ''' change handlers exit early while it is False, which ignores the index changes fired while
    ''' the parent combo is first filled.
    ''' </summary>
    Private _LoadedAmphur As Boolean
    Private _LoadedCate As Boolean
#End Region

    ''' <summary>
    ''' Must be set before the form loads, because Load and the print path call ToUpper on it and a
    ''' Nothing value would throw there.
    ''' </summary>
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property
#Region "GM"
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Dim FrmLookup As New frmLookupGM_New

        ' Cleared before the dialog so a cancel leaves no old code. On OK the label takes the code
        ' left in _GMCode, and manager, supervisor and sales fall back to ALL with their code
        ' lists rebuilt.
        _GMCode = ""
        If FrmLookup.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbGMgrCode.Text = _GMCode
            ' Moves focus on as if the user had pressed Tab.
            SendKeys.Send("{TAB}")
            lbMgr.Text = "ALL"
            lbSup.Text = "ALL"
            lbSalesCode.Text = "ALL"
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        FrmLookup.Dispose()
    End Sub

#End Region
#Region "Form Handling"
    ''' <summary>
    ''' Sets every filter label to ALL, builds the code lists and fills the combos, then adjusts the
    ''' panels for the chosen report.
    ''' </summary>
    Private Sub frmRptSale_New_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '------------DefaultValue
        lbBranchCode.Text = "ALL"
        lbCustomer.Text = "ALL"
        lbGMgrCode.Text = "ALL"
        lbMgr.Text = "ALL"
        lbSup.Text = "ALL"
        lbSalesCode.Text = "ALL"
        lbItem.Text = "ALL"
        lbShopType.Text = "ALL"

        ' Province is filled before Show_Amphur, and class before LoadCategoryShow. The index
        ' changes from the first fill then land while the guard flags are still False, so the
        ' dependent combos are bound just once, here.
        LoadBranchShow()
        LoadGMShowShow()
        LoadMGRShow()
        LoadSupervisorShow()
        LoadSalesShow()
        LoadClassShow()
        LoadCategoryShow("")
        Show_Province()
        Show_Amphur("")
        ' The summary-by-customer report has no item filter, so the item group is hidden.
        If RptName.ToUpper = "SALES_Cust_Summary".ToUpper Then
            GroupBox_Item.Visible = False
        End If

        ' Only the exchange report offers the summary/by-date choice read later through
        ' rdoDps_Summary, and the temporary-bill panel is hidden for it.
        If RptName.ToUpper = "EXCHANGE_BY_Customer_Item".ToUpper Then
            pnlOptionSummary.Visible = True
            pnlOptionTemporaryBill.Visible = False
        End If

    End Sub

    Private Sub Show_Province()
        Dim ds As New DataSet
        Try
            ' The combo binds to the default view of the "Province" table the call fills in,
            ' showing ProvDesc and returning ProvCode, with the first entry selected.
            ProvObj.Select_Province_Combobox_Select(ds, True)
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
        ' Held False while cmbAmphur is rebound. If the query or binding throws, it stays False,
        ' and from then on province changes no longer reload the amphur list.
        _LoadedAmphur = False
        Try
            AmphurObj.Select_Amphur_Combobox_Select(ds, iProvCode, True)
            With cmbAmphur
                .DisplayMember = "AmphurDesc"
                .ValueMember = "AmphurCode"
                .DataSource = ds.Tables("Amphur").DefaultView
                .SelectedIndex = 0
            End With
            ' Only reached after a successful bind.
            _LoadedAmphur = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadBranchShow()

        Dim i As Integer
        Dim Temp1 As String

        ' The list is rebuilt from scratch on each call. With rows B01 and B02 it becomes
        ' CSQ("B01") & "," & CSQ("B02"), because the loop appends a comma after every code and the
        ' trailing one is cut off below.
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup()

        For i = 0 To dt.Rows.Count - 1
            Temp1 = dt.Rows(i).Item("BranchCode")
            Lp_BranchCode = Lp_BranchCode & CSQ(Temp1) & ","
        Next

        ' With no rows the string stays empty, and Substring on an empty string would throw, so
        ' the trim is skipped.
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub

    Private Sub LoadGMShowShow()
        Dim i As Integer
        Dim Temp1 As String

        Lp_GMCode = ""
        ' Same build as the branch list, over the GM lookup rows. None of these lookups are passed
        ' the code picked at the level above.
        dt = EmployeeObj.Select_EmployeeLookupGMgr()

        For i = 0 To dt.Rows.Count - 1
            Temp1 = dt.Rows(i).Item("EmpCode")
            Lp_GMCode = Lp_GMCode & CSQ(Temp1) & ","
        Next

        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If
    End Sub

    Private Sub LoadMGRShow()
        Dim i As Integer
        Dim Temp1 As String

        Lp_MGRCode = ""
        ' Rebuilt on load and whenever a branch or GM is picked.
        dt = EmployeeObj.Select_EmployeeLookup()

        For i = 0 To dt.Rows.Count - 1
            Temp1 = dt.Rows(i).Item("EmpCode")
            Lp_MGRCode = Lp_MGRCode & CSQ(Temp1) & ","
        Next

        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If
    End Sub

    Private Sub LoadSupervisorShow()
        Dim i As Integer
        Dim Temp1 As String

        Lp_SupCode = ""
        ' Rebuilt on load and whenever a branch, GM or manager is picked.
        dt = EmployeeObj.Select_EmployeeLookupSupervisor()

        For i = 0 To dt.Rows.Count - 1
            Temp1 = dt.Rows(i).Item("EmpCode")
            Lp_SupCode = Lp_SupCode & CSQ(Temp1) & ","
        Next

        If Lp_SupCode <> "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If
    End Sub

    Private Sub LoadSalesShow()
        Dim i As Integer
        Dim Temp1 As String

        Lp_SalesCode = ""
        ' This list, not lbSalesCode, is what PrintSalesRpt uses as the sales filter.
        dt = EmployeeObj.Select_EmployeeLookupSales(False)

        For i = 0 To dt.Rows.Count - 1
            Temp1 = dt.Rows(i).Item("EmpCode")
            Lp_SalesCode = Lp_SalesCode & CSQ(Temp1) & ","
        Next

        If Lp_SalesCode <> "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If
    End Sub

    Private Sub LoadClassShow()
        Dim ds As New DataSet

        Try
            ' The class combo is bound from the "Class" table in the returned DataSet, with the
            ' first entry selected.
            ds = ClassObj.Select_Class_Combo(ds, True)
            With cmbClass
                .DisplayMember = "ClassName"
                .ValueMember = "ClassCode"
                .DataSource = ds.Tables("Class").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadClassShow", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadCategoryShow(ByVal iClassCode As String)
        Dim ds As New DataSet
        ' Same guard pattern as Show_Amphur. While it is False, class changes do not reload
        ' categories.
        _LoadedCate = False
        Try
            CategoryObj.Select_Category_Combo(ds, iClassCode, True)
            With cmbCate
                .DisplayMember = "CategoryName"
                .ValueMember = "CategoryCode"
                .DataSource = ds.Tables("Category").DefaultView
                .SelectedIndex = 0
            End With
            _LoadedCate = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "MGR"
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim FrmLookup As New frmLookupMGR_New

        _MGRCode = ""
        If FrmLookup.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbMgr.Text = _MGRCode
            SendKeys.Send("{TAB}")
            lbSup.Text = "ALL"
            lbSalesCode.Text = "ALL"
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        FrmLookup.Dispose()
    End Sub
#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim FrmLookup As New frmLookupSup_New

        _SupCode = ""
        If FrmLookup.ShowDialog = Windows.Forms.DialogResult.OK Then
            lbSup.Text = _SupCode
            SendKeys.Send("{TAB}")
            lbSalesCode.Text = "ALL"
            LoadSalesShow()
        End If
        FrmLookup.Dispose()
    End Sub

    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim FrmLookup As New frmLookupSales_New
        _SalesCode = ""
        If FrmLookup.ShowDialog = Windows.Forms.DialogResult.OK Then
            _LP_SALES_Chk = True
            lbSalesCode.Text = _SalesCode
            SendKeys.Send("{TAB}")
        End If
        FrmLookup.Dispose()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        PrintSalesRpt(True)
    End Sub

    ''' <summary>
    ''' Builds shop type, province, amphur, customer and item filters from the form. The exchange
    ''' report goes to GBReport; the other names go to Print_CrystalRpt.
    ''' </summary>
    Private Sub PrintSalesRpt(ByVal Preview As Boolean)
        Dim DS As New DataSet
        Dim i As Integer
        Dim _ClassFrom As String = ""
        Dim _CateFrom As String = ""
        Dim _Province As String = ""
        Dim _Amphur As String = ""
        Dim _ItemFrom As String
        Dim _ItemTo As String = ""
        Dim _GenItemCode As String = ""
        Dim _ShopType As String = ""

        _ShopType = lbShopType.Text

        ' ALL is expanded into an explicit list of every shop type code from Select_ShopType_RPT,
        ' built the same way as the Load*Show lists. A specific pick is passed through as the
        ' label text.
        If lbShopType.Text.Trim = "ALL" Then
            _ShopType = ""
            Dim Selc_shp As New ShopType
            Selc_shp.Select_ShopType_RPT(DS)
            For Each rowtemp As DataRow In DS.Tables(0).Rows
                _ShopType &= CSQ(CV.String(rowtemp.Item("ShopTypeCode")))
                _ShopType &= ","
            Next
            If _ShopType.EndsWith(",") Then
                _ShopType = _ShopType.Substring(0, _ShopType.Length - 1)
            End If
        Else
            _ShopType = lbShopType.Text
        End If

        ' The first two entries, and no selection at all, leave _Province empty, which means no
        ' province filter. From index 2 on, the selected ProvCode is used. Amphur follows the same
        ' rule.
        If (cmbProvince.SelectedIndex <> 0 And cmbProvince.SelectedIndex <> 1 And cmbProvince.SelectedIndex <> -1) Then
            _Province = cmbProvince.SelectedValue
        End If
        If (cmbAmphur.SelectedIndex <> 0 And cmbAmphur.SelectedIndex <> 1 And cmbAmphur.SelectedIndex <> -1) Then
            _Amphur = cmbAmphur.SelectedValue
        End If
        Dim _xFilterCustomer1 As String

        _xFilterCustomer1 = ""
        ' A case-insensitive ALL gives flag "0" and an empty customer code. Any other text gives
        ' flag "1" and uses the label text as the customer code.
        If lbCustomer.Text.ToUpper = "ALL" Then
            _xFilterCustomer1 = "0"
            _CustCode = ""
        Else
            _xFilterCustomer1 = "1"
            _CustCode = lbCustomer.Text
        End If

        ' The item filter only applies to the two item-level reports.
        If RptName.ToUpper = "SALES_Cust_Item".ToUpper Or RptName.ToUpper = "EXCHANGE_BY_Customer_Item".ToUpper Then

            ' Starts as the tag set by the item lookup. When the item label reads ALL, it is
            ' replaced below by the generated list, provided that list has rows.
            _ItemTo = CStr(lbItem.Tag)

            ' With item ALL, the list is built from class and category. " #0Select" means the
            ' combo was left unset.
            If lbItem.Text.ToUpper = "ALL" Then
                If cmbClass.SelectedValue <> " #0Select" Then
                    _ClassFrom = cmbClass.SelectedValue
                End If
                If cmbCate.SelectedValue <> " #0Select" Then
                    _CateFrom = cmbCate.SelectedValue
                End If

                ' Checked from narrowest to widest. Class plus category comes first, then class
                ' only, then category only, then all products. " #1ALL" removes that level
                ' from the filter.
                If _ClassFrom <> "" And _CateFrom <> "" And _CateFrom <> " #1ALL" Then
                    dt = ProdObj.GetProductForLookup(_ClassFrom, _CateFrom)
                ElseIf _ClassFrom <> "" And _ClassFrom <> " #1ALL" Then
                    dt = ProdObj.GetProductForLookup_Class(_ClassFrom)
                ElseIf _CateFrom <> "" And _CateFrom <> " #1ALL" Then
                    dt = ProdObj.GetProductForLookup_Category(_CateFrom)
                Else
                    dt = ProdObj.GetProductForLookup()
                End If

                ' Each ItemCode is passed through CSQ and followed by a comma. The comma after the
                ' last code is removed below.
                For i = 0 To dt.Rows.Count - 1
                    _GenItemCode = CSQ(dt.Rows(i).Item("ItemCode").ToString)
                    _ItemFrom = _ItemFrom & _GenItemCode & ","
                Next

                ' With zero rows _ItemTo keeps the tag value set above.
                If dt.Rows.Count > 0 Then
                    _ItemFrom = _ItemFrom.Substring(0, _ItemFrom.Length - 1)
                    _ItemTo = _ItemFrom
                End If
            End If
        End If

        ' Sends the full sales code list from LoadSalesShow, while the label text is passed on
        ' separately to the exchange routines.
        _SalesCode = Lp_SalesCode
        ' An exact, case-sensitive match picks the exchange routines, and the radio button chooses
        ' summary or by-date. Every other report name goes to the Crystal path.
        If RptName = "EXCHANGE_BY_Customer_Item" Then
            If rdoDps_Summary.Checked Then
                GBReport.Exchange_Cust_ItemCode_Summary(_xFilterCustomer1, ConvertDateFormat(DTPFromDate.Value), ConvertDateFormat(DTPToDate.Value), _SalesCode, _ShopType, _Province, _Amphur, _ItemTo, _CustCode, lbBranchCode.Text, lbSalesCode.Text, lbShopType.Text)
            Else
                GBReport.Exchange_Cust_ItemCode_ByDate(_xFilterCustomer1, ConvertDateFormat(DTPFromDate.Value), ConvertDateFormat(DTPToDate.Value), _SalesCode, _ShopType, _Province, _Amphur, _ItemTo, _CustCode, lbBranchCode.Text, lbSalesCode.Text, lbShopType.Text)
            End If
        Else

            Print_CrystalRpt(_ShopType, _Province, _Amphur, _ItemTo, _xFilterCustomer1)
        End If

    End Sub

    ''' <summary>
    ''' Loads the .rpt that matches RptName, fills its formula fields and the Chk_CN parameter from
    ''' the filters, points it at the report database and previews it. Any exception is shown in a
    ''' message box and not thrown on.
    ''' </summary>
    Public Function Print_CrystalRpt(ByVal xShopTypeCode As String, _
                                     ByVal xProvince As String, _
                                     ByVal xAmphur As String, _
                                     ByVal _ItemCode As String, _
                                     ByVal IsFillterCustomer As String)
        Try
            Dim Tempdate As String
            Dim xChk_CN As String
            If (chkb_CN.Checked) Then
                xChk_CN = "Y"
            Else
                xChk_CN = "N"
            End If
            ' Closes whatever report the shared ReportObj still holds from an earlier preview
            ' before the next file is loaded.
            ReportObj.Report.Close()

            If RptName.ToUpper = "SALES_Cust_Item".ToUpper Then
                ReportObj.Report.Load(System.Windows.Forms.Application.StartupPath & "\Report_New\SummarySalesReport\SaleNoGroupByCustNoItem.rpt")
            ElseIf RptName.ToUpper = "SALES_Cust_Summary".ToUpper Then
                ReportObj.Report.Load(System.Windows.Forms.Application.StartupPath & "\Report_New\SummarySalesReport\SummarySaleNoGroupByCustNo.rpt")
            End If


            ' The label texts go in as they are, so ALL reaches the report as the value for
            ' branch, GM, manager and supervisor.
            ReportObj.Report.DataDefinition.FormulaFields("FromBranchNo").Text = CSQ(lbBranchCode.Text)

            Tempdate = ConvertDateFormat(DTPFromDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(Tempdate)
            Tempdate = ConvertDateFormat(DTPToDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(Tempdate)

            ReportObj.Report.DataDefinition.FormulaFields("FromGMgrNo").Text = CSQ(lbGMgrCode.Text)
            ReportObj.Report.DataDefinition.FormulaFields("FromMgrNo").Text = CSQ(lbMgr.Text)
            ReportObj.Report.DataDefinition.FormulaFields("FromSupNo").Text = CSQ(lbSup.Text)
            ' Apostrophes are stripped from the comma-separated shop type list before CSQ is
            ' applied.
            ReportObj.Report.DataDefinition.FormulaFields("FromShopType").Text = CSQ(xShopTypeCode.Replace("'", ""))


            ' An empty province or amphur leaves the From/To formulas as they are in the report
            ' file. When one is set, From and To both get the same code.
            If xProvince.Length > 0 Then
                ReportObj.Report.DataDefinition.FormulaFields("FromProvince").Text = CSQ(xProvince)
                ReportObj.Report.DataDefinition.FormulaFields("ToProvince").Text = CSQ(xProvince)
            End If
            If xAmphur.Length > 0 Then
                ReportObj.Report.DataDefinition.FormulaFields("FromAmphur").Text = CSQ(xAmphur)
                ReportObj.Report.DataDefinition.FormulaFields("ToAmphur").Text = CSQ(xAmphur)
            End If

            ReportObj.Report.DataDefinition.FormulaFields("CustNo").Text = CSQ(_CustCode)

            ReportObj.Report.DataDefinition.FormulaFields("ItemCode").Text = CSQ(_ItemCode)
            ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(_SalesCode)

            ' Set to the literal text '1' or '0', depending on whether temporary bills are
            ' included.
            ReportObj.Report.DataDefinition.FormulaFields("Status_TempBill").Text = IIf(chbIncludeTempBill.Checked, "'1'", "'0'")
            ReportObj.Report.DataDefinition.FormulaFields("IsFillterCustomer").Text = CSQ(IsFillterCustomer)

            ' The credit-note checkbox reaches the report as a "Y"/"N" parameter, not as a
            ' formula.
            ReportObj.Report.SetParameterValue("Chk_CN", xChk_CN)
            ' The connection is set after every formula and parameter, just before the preview.
            ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintSalesRpt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
      
    End Function

    Private Sub btnSearchCust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCust.Click
        Dim tempShopType As String
        tempShopType = ""
        ' A blank or ALL shop type is sent to the customer lookup as an empty string, so the
        ' lookup is not narrowed by shop type.
        If lbShopType.Text <> "" And lbShopType.Text.ToUpper <> "ALL" Then
            tempShopType = lbShopType.Text
        End If
        ' The lookup is narrowed by the selected province and amphur values, whatever the combos
        ' currently show.
        Dim FrmLookup As New frmLookupCustomer_New(CSQ(CType(cmbProvince.SelectedValue, String)), CSQ(CType(cmbAmphur.SelectedValue, String)), tempShopType)
        _CustCode = ""
        If FrmLookup.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The label shows _CustCode, which PrintSalesRpt later reads back as the customer
            ' code. The tag keeps Lp_CustCode.
            lbCustomer.Text = _CustCode
            lbCustomer.Tag = Lp_CustCode
            SendKeys.Send("{TAB}")
        End If

        FrmLookup.Dispose()
    End Sub

    Private Sub cmbProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProvince.SelectedIndexChanged
        ' Ignored until the amphur combo has been bound successfully, which covers the index
        ' changes fired while Show_Province fills the combo.
        If Not _LoadedAmphur Then Exit Sub
        Try
            ' An empty province text skips the reload, so the amphur list stays as it was.
            If Not cmbProvince.Text = "" Then
                Show_Amphur(cmbProvince.SelectedValue.ToString)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "cmbProv", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnSearchItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchItem.Click
        Try
            Dim f As New frmLookupProduct2
            With f
                ' " #0Select" means the combo was left unset, so the lookup gets no class or
                ' category in that case.
                If cmbClass.SelectedValue <> " #0Select" Then
                    .ClassCode = cmbClass.SelectedValue
                End If
                If cmbCate.SelectedValue <> " #0Select" Then
                    .CategoryCode = cmbCate.SelectedValue
                End If
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    lbItem.Text = .NewItemCode
                    ' The label shows NewItemCode, while the tag keeps Selected_ItemCode, which
                    ' PrintSalesRpt reads as the item filter.
                    lbItem.Tag = .Selected_ItemCode
                End If
                .Dispose()
                .Close()
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnItemLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmbClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClass.SelectedIndexChanged
        ' Same guard as the province handler, applied to category reloads.
        If Not _LoadedCate Then Exit Sub
        Try
            If Not cmbClass.Text = "" Then
                LoadCategoryShow(cmbClass.SelectedValue.ToString)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "cmbClass", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnShopType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShopType.Click
        Dim FrmLookup As New frmLookupShopType_New

        _SupCode = ""
        If FrmLookup.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Whatever ReturnCode holds is used directly as the shop type filter in PrintSalesRpt.
            lbShopType.Text = FrmLookup.ReturnCode
            SendKeys.Send("{TAB}")
        End If
        FrmLookup.Dispose()
    End Sub

    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim FrmLookup As New frmLookupBranch_New

        ' Cleared so a cancelled dialog leaves no stale branch code.
        _BrancCode = ""
        If FrmLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = _BrancCode
            SendKeys.Send("{TAB}")
            ' A new branch resets every level below it, including shop type, and rebuilds the GM,
            ' manager, supervisor and sales code lists.
            lbGMgrCode.Text = "ALL"
            lbMgr.Text = "ALL"
            lbSup.Text = "ALL"
            lbSalesCode.Text = "ALL"
            lbShopType.Text = "ALL"
            LoadGMShowShow()
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
        End If
        FrmLookup.Dispose()

    End Sub

End Class
