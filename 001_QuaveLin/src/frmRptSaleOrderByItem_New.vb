''' <summary>
''' Gathers filters for a sales-by-item report and turns them into arguments for an ExcelReport
''' export. On load every filter label is set to the localized all-label, comma-separated code lists
''' are built for branches and each employee level, and the province, amphur, class and category
''' combos are bound. Lookup buttons open dialogs, copy the chosen code into a label and reset the
''' levels below it, while province and class changes rebind amphur and category behind load flags.
''' Preview expands each all-label into a full code list and picks the export from RptName, the form
''' caption and the check boxes, and PrintSalesRpt builds similar filters for a report file.
''' </summary>
Public Class frmRptSaleOrderByItem_New

#Region "Initial Variable"

    Dim BranchObj As New Branch          '_init_Branch
    Public EmployeeObj As New Employee      ' _init_Employee

    Public ClassObj As New ProductClass     ' _init_Class
    Public CategoryObj As New Category      ' _init_Category


    Public CustObj As New Customer    'Create Object For Class Customer
    Private ProvObj As New Province
    Private AmphurObj As New Amphur
    Private ProdObj As New Product     'Create Object For Class Product


    ''' <summary>
    ''' Scratch table shared by all the Load...Show methods and both print methods; each call
    ''' overwrites it, so it holds no state that outlives the method that filled it.
    ''' </summary>
    Dim dt As New DataTable
    Dim dtBranch As New System.Data.DataTable

    ''' <summary>
    ''' Holds the include-credit-note choice made in PrintSalesRpt_To_Excel and is passed as the
    ''' status argument to every Excel report.
    ''' </summary>
    Private xStatusCN As String

    ''' <summary>
    ''' Report holder used only by PrintSalesRpt, which closes its previous report before loading a
    ''' new one.
    ''' </summary>
    Private ReportObj As New ReportUtility

#End Region

#Region "Initial Value"


    ''' <summary>
    ''' Must be set before the form loads: the Load handler and PrintSalesRpt_To_Excel call
    ''' RptName.ToUpper, which throws if it was never assigned. A value starting with 72L switches
    ''' the form to the 72L layout and export.
    ''' </summary>
    Public Property RptName() As String
        Get
            Return _rptname
        End Get
        Set(ByVal Value As String)
            _rptname = Value
        End Set
    End Property

    Dim _rptname As String
    Dim O_BranchCode As String
    Dim O_BranchName As String
    Dim _LP_Branch_Chk As Boolean
    Dim _LP_GM_Chk As Boolean
    Dim _LP_MGR_Chk As Boolean
    Dim _LP_SUP_Chk As Boolean
    Dim _LP_SALES_Chk As Boolean
    ''' <summary>
    ''' Guard for cmbProvince_SelectedIndexChanged: False while Show_Amphur rebinds, and it stays
    ''' False if that load throws, so later province changes then reload nothing.
    ''' </summary>
    Dim _LoadedAmphur As Boolean
    ''' <summary>
    ''' Same guard for cmbClass_SelectedIndexChanged, set by LoadCategoryShow.
    ''' </summary>
    Dim _LoadedCate As Boolean
    ''' <summary>
    ''' Localized all-label chosen in the Load handler; every reset of a filter label writes this
    ''' value back.
    ''' </summary>
    Dim sALL As String
    ''' <summary>
    ''' VAT type read once on load from SysConf and passed to every Excel export.
    ''' </summary>
    Dim VatType As String
#End Region

#Region "Form Load"
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click

        Dim fLookup As New frmLookupGM_New
        ' Cleared before the dialog opens so a code from an earlier lookup is not shown if the
        ' dialog leaves it unchanged.
        _GMCode = ""
        ' On OK the GM changes, so the manager, supervisor and sales labels go back to the
        ' all-label and their code lists are rebuilt, in top-down order.
        If fLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbGMgrCode.Text = _GMCode
            ' Moves focus on to the next control after the label is filled.
            System.Windows.Forms.SendKeys.Send("{TAB}")
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()
        End If

        fLookup.Dispose()

    End Sub

    Private Sub frmRptSale_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load Language
        LanguageRM.Set_Language(Me)

        ' The label must be chosen before the labels below are set; print methods compare against
        ' it through LanguageRM.Get_Language.
        If LANRERO.Use_Language = "TH" Then
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        lbBranchCode.Text = sALL
        lbCustomer.Text = sALL
        lbGMgrCode.Text = sALL
        lbMgr.Text = sALL
        lbSup.Text = sALL
        lbSalesCode.Text = sALL
        lbItem.Text = sALL
        lbShopType.Text = sALL

        ' Builds the shared branch and employee code lists that the Excel print uses when a level
        ' is left at all.
        LoadBranchShow()
        LoadGMShowShow()
        LoadMGRShow()
        LoadSupervisorShow()
        LoadSalesShow()

        ' Class must be bound before LoadCategoryShow: binding cmbClass fires its
        ' SelectedIndexChanged while _LoadedCate is still False, so the category combo is not
        ' loaded twice.
        LoadClassShow()
        LoadCategoryShow("")
        ' Same order rule: Show_Province fires cmbProvince_SelectedIndexChanged while
        ' _LoadedAmphur is still False, then Show_Amphur("") loads the list not tied to a
        ' province.
        Show_Province()
        Show_Amphur("")

        ' For the 72L report GroupBox5 is hidden and the group-by panel holding
        ' chbGroupByAmphurByProvince is shown.
        If RptName.ToUpper = "72L" Then
            GroupBox5.Visible = False
            pnlGroupBy.Visible = True
            pnlGroupBy.Enabled = True
        End If

        ' Only a caption starting with 725 shows the display-type radios and the approved check
        ' box; in every other case the display-type panel is hidden.
        If Me.Text.ToUpper.StartsWith("725") Then
            Me.pnlDisplayTypeGroupby.Visible = True
            Me.pnlApproved.Enabled = True
            Me.pnlApproved.Visible = True
        Else
            Me.pnlDisplayTypeGroupby.Visible = False
        End If

        Dim objsysconf As New QuaveLin.SysConf
        VatType = objsysconf.GetVatType()
    End Sub
#End Region

#Region "Load Show Data Function"
    ''' <summary>
    ''' Binds cmbProvince to the Province table, showing ProvDesc and storing ProvCode, and selects
    ''' the first row; the true argument is passed on to the Province query as is.
    ''' </summary>
    Private Sub Show_Province()
        Dim ds As New DataSet

        Try

            ProvObj.Select_Province_Combobox_Select(ds, True)
            Dim cmb As ComboBox = cmbProvince
            cmb.DisplayMember = "ProvDesc"
            cmb.ValueMember = "ProvCode"
            cmb.DataSource = ds.Tables("Province").DefaultView
            cmb.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebinds cmbAmphur for the given province code; the Load handler passes an empty code.
    ''' _LoadedAmphur is False during the rebind and True only after it succeeds.
    ''' </summary>
    Private Sub Show_Amphur(ByVal iProvCode As String)
        Dim ds As New DataSet

        _LoadedAmphur = False

        Try


            AmphurObj.Select_Amphur_Combobox_Select(ds, iProvCode, True)


            Dim cmb As ComboBox = cmbAmphur
            cmb.DisplayMember = "AmphurDesc"
            cmb.ValueMember = "AmphurCode"
            cmb.DataSource = ds.Tables("Amphur").DefaultView
            cmb.SelectedIndex = 0
            _LoadedAmphur = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Joins every BranchCode into Lp_BranchCode, each code passed through CSQ. Example: rows B1
    ''' and B2 give CSQ(B1) &amp; "," &amp; CSQ(B2) &amp; ",", and the last comma is then cut off.
    ''' With no rows the list stays empty.
    ''' </summary>
    Private Sub LoadBranchShow()
        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup

        Dim j As Integer
        Dim sCode As String
        For j = 0 To dt.Rows.Count - 1
            sCode = dt.Rows(j).Item("BranchCode")
            Lp_BranchCode = Lp_BranchCode & CSQ(sCode) & ","
        Next
        ' The check keeps Substring from running on an empty string when the lookup returns no
        ' rows.
        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Same join as LoadBranchShow, but over the EmpCode column of the general-manager lookup into
    ''' Lp_GMCode.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Lp_GMCode = ""
        dt = EmployeeObj.Select_EmployeeLookupGMgr

        Dim j As Integer
        Dim sCode As String
        For j = 0 To dt.Rows.Count - 1
            sCode = dt.Rows(j).Item("EmpCode")
            Lp_GMCode = Lp_GMCode & CSQ(sCode) & ","
        Next
        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Same join over the manager lookup, but one more entry, CSQ(""), is always appended before
    ''' the trailing comma is cut. One row M1 gives CSQ(M1) &amp; "," &amp; CSQ(""), and no rows
    ''' still gives CSQ("") alone.
    ''' </summary>
    Private Sub LoadMGRShow()
        Lp_MGRCode = ""
        dt = EmployeeObj.Select_EmployeeLookup

        Dim j As Integer
        Dim sCode As String
        For j = 0 To dt.Rows.Count - 1
            sCode = dt.Rows(j).Item("EmpCode")
            Lp_MGRCode = Lp_MGRCode & CSQ(sCode) & ","
        Next
        Lp_MGRCode = Lp_MGRCode & CSQ("") & ","
        ' Because of the appended entry the list is never empty here, so the trailing comma is
        ' always removed.
        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Same join over the supervisor lookup into Lp_SupCode; PrintSalesRpt_To_Excel later fetches
    ''' the sales staff under this list.
    ''' </summary>
    Private Sub LoadSupervisorShow()
        Lp_SupCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSupervisor

        Dim j As Integer
        Dim sCode As String
        For j = 0 To dt.Rows.Count - 1
            sCode = dt.Rows(j).Item("EmpCode")
            Lp_SupCode = Lp_SupCode & CSQ(sCode) & ","
        Next
        If Lp_SupCode <> "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Same join over the sales lookup into Lp_SalesCode. The Excel print sends this list unchanged
    ''' when a single salesperson label is selected.
    ''' </summary>
    Private Sub LoadSalesShow()
        Lp_SalesCode = ""
        dt = EmployeeObj.Select_EmployeeLookupSales(False)

        Dim j As Integer
        Dim sCode As String
        For j = 0 To dt.Rows.Count - 1
            sCode = dt.Rows(j).Item("EmpCode")
            Lp_SalesCode = Lp_SalesCode & CSQ(sCode) & ","
        Next
        If Lp_SalesCode <> "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Binds cmbClass to the Class table returned by Select_Class_Combo; the item lookup and print
    ''' methods treat the values " #0Select" and " #1ALL" as no class chosen.
    ''' </summary>
    Private Sub LoadClassShow()
        Dim ds As New DataSet

        Try


            ds = ClassObj.Select_Class_Combo(ds, True)
            Dim cmb As ComboBox = cmbClass
            cmb.DisplayMember = "ClassName"
            cmb.ValueMember = "ClassCode"
            cmb.DataSource = ds.Tables("Class").DefaultView
            cmb.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadClassShow", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds cmbCate to the categories for the given class code, an empty code on load.
    ''' _LoadedCate follows the same pattern as _LoadedAmphur.
    ''' </summary>
    Private Sub LoadCategoryShow(ByVal iClassCode As String)
        Dim ds As New DataSet

        _LoadedCate = False
        Try
            CategoryObj.Select_Category_Combo(ds, iClassCode, True)
            Dim cmb As ComboBox = cmbCate
            cmb.DisplayMember = "CategoryName"
            cmb.ValueMember = "CategoryCode"
            cmb.DataSource = ds.Tables("Category").DefaultView
            cmb.SelectedIndex = 0
            _LoadedCate = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Click Button Lookup"
    ''' <summary>
    ''' Manager lookup: on OK the supervisor and sales labels are reset and their lists rebuilt,
    ''' while the GM above stays as it was.
    ''' </summary>
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Dim fLookup As New frmLookupMGR_New
        _MGRCode = ""
        If fLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbMgr.Text = _MGRCode
            System.Windows.Forms.SendKeys.Send("{TAB}")
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadSupervisorShow()
            LoadSalesShow()
        End If

        fLookup.Dispose()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Supervisor lookup: on OK only the sales level below is reset and rebuilt.
    ''' </summary>
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Dim fLookup As New frmLookupSup_New
        _SupCode = ""
        If fLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lbSup.Text = _SupCode
            System.Windows.Forms.SendKeys.Send("{TAB}")
            lbSalesCode.Text = sALL
            LoadSalesShow()
        End If

        fLookup.Dispose()

    End Sub

    ''' <summary>
    ''' Sales lookup: the lowest level, so nothing below it needs a reset.
    ''' </summary>
    Private Sub btnSearchSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Dim fLookup As New frmLookupSales_New
        _SalesCode = ""
        If fLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _LP_SALES_Chk = True
            lbSalesCode.Text = _SalesCode
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If

        fLookup.Dispose()
    End Sub

#End Region

#Region "PrintReport"

    ''' <summary>
    ''' The button is disabled while the export runs so a second click cannot start another export;
    ''' Finally re-enables it and restores the cursor even when the export throws.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            If btnPreview.Enabled = True Then
                btnPreview.Enabled = False
                Call PrintSalesRpt_To_Excel(True)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPreview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnPreview.Enabled = True
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Turns the form's labels and combos into filter strings and calls one ExcelReport method. A
    ''' label equal to the all-label, compared through LanguageRM.Get_Language, is expanded into a
    ''' list of every matching code; any other label is sent as its own value. The Preview argument
    ''' is not read here.
    ''' </summary>
    Private Sub PrintSalesRpt_To_Excel(ByVal Preview As Boolean)
        Dim ds As New DataSet
        Dim II As Integer
        Dim ID_EMP As String
        Dim ID_Item As String
        Dim RptLp_BillCode As String = ""
        Dim RPTLp_SaleCode As String = ""
        Dim RptLp_ItemCode As String = ""
        Dim RptLp_Shoptype As String = ""
        Dim RptLp_Province As String = ""
        Dim RptLp_Amphur As String = ""


        Dim y, z As String
        Dim RptLp_Customer As String = ""


        RptLp_Shoptype = lbShopType.Text
        ' All shop types: every ShopTypeCode from Select_ShopType_RPT is passed through CSQ and
        ' joined with commas. Example: codes A and B give CSQ(A),CSQ(B). With no rows the filter
        ' is an empty string.
        If LanguageRM.Get_Language(lbShopType.Text.Trim) = LanguageRM.Get_Language("ALL") Then
            RptLp_Shoptype = ""
            Dim objShopType As New ShopType
            objShopType.Select_ShopType_RPT(ds)

            For Each dr As DataRow In ds.Tables(0).Rows
                RptLp_Shoptype &= CSQ(CV.String(dr("ShopTypeCode")))
                RptLp_Shoptype &= ","
            Next

            If RptLp_Shoptype.EndsWith(",") Then
                RptLp_Shoptype = RptLp_Shoptype.Substring(0, RptLp_Shoptype.Length - 1)
            End If
        Else
            ' A single shop type is sent as the label text returned by the lookup, without CSQ.
            RptLp_Shoptype = lbShopType.Text
        End If

        ' A province filter is set only from the third entry on. Index 0 or 1, or -1 when nothing
        ' is selected, leaves RptLp_Province empty. Example: index 2 sends that row's ProvCode.
        If ((cmbProvince.SelectedIndex <> 0) And (cmbProvince.SelectedIndex <> 1)) And (cmbProvince.SelectedIndex <> -1) Then
            RptLp_Province = cmbProvince.SelectedValue
        End If

        ' The amphur filter follows the same index rule against cmbAmphur.
        If ((cmbAmphur.SelectedIndex <> 0) And (cmbAmphur.SelectedIndex <> 1)) And (cmbAmphur.SelectedIndex <> -1) Then
            RptLp_Amphur = cmbAmphur.SelectedValue
        End If

        Dim RptLp_Filter_Cust As String = ""
        ' The customer flag is "0" with an empty code for all customers. Otherwise it is "1" with
        ' the code kept in lbCustomer.Tag, which btnSearchCust_Click fills from Lp_CustCode while
        ' the label shows _CustCode.
        If LanguageRM.Get_Language(lbCustomer.Text.ToUpper()) = LanguageRM.Get_Language("ALL") Then
            RptLp_Filter_Cust = "0"
            _CustCode = ""
        Else
            RptLp_Filter_Cust = "1"
            _CustCode = CStr(lbCustomer.Tag)
        End If
        ' Starts from the item code kept in lbItem.Tag by btnSearchItem_Click; it is replaced only
        ' when the label is the all-label and the product query returns rows.
        RptLp_ItemCode = CStr(lbItem.Tag)
        If LanguageRM.Get_Language(lbItem.Text.ToUpper()) = LanguageRM.Get_Language("ALL") Then
            ' RptLp_BillCode takes the class value and RPTLp_SaleCode the category value, each
            ' only when its combo is not on a " #0Select" or " #1ALL" entry.
            If cmbClass.SelectedValue.ToString.ToUpper <> " #0Select".ToUpper And cmbClass.SelectedValue.ToString.ToUpper <> " #1ALL".ToUpper Then
                RptLp_BillCode = CStr(cmbClass.SelectedValue)
            End If
            If cmbCate.SelectedValue.ToString.ToUpper <> " #0Select".ToUpper And cmbCate.SelectedValue.ToString.ToUpper <> " #1ALL".ToUpper Then
                RPTLp_SaleCode = CStr(cmbCate.SelectedValue)
            End If

            ' Picks the narrowest product query. Class and category together use both codes, class
            ' alone or category alone uses one, and neither returns every product. Example: class
            ' C1 with category left on all calls GetProductForLookup_Class(C1).
            If RptLp_BillCode <> "" AndAlso RPTLp_SaleCode <> "" And RPTLp_SaleCode <> " #1ALL" Then
                dt = ProdObj.GetProductForLookup(RptLp_BillCode, RPTLp_SaleCode)
            ElseIf RptLp_BillCode <> "" And RptLp_BillCode <> " #1ALL" Then
                dt = ProdObj.GetProductForLookup_Class(RptLp_BillCode)
            ElseIf RPTLp_SaleCode <> "" And RPTLp_SaleCode <> " #1ALL" Then
                dt = ProdObj.GetProductForLookup_Category(RPTLp_SaleCode)
            Else
                dt = ProdObj.GetProductForLookup()
            End If

            ' Each ItemCode goes through CSQ and is joined with commas; z starts as Nothing, which
            ' & treats as an empty string.
            For II = 0 To dt.Rows.Count - 1
                ID_Item = CSQ(dt.Rows(II).Item("ItemCode").ToString)
                z = z & ID_Item & ","
            Next
            ' With no product rows RptLp_ItemCode keeps the Tag value read above.
            If dt.Rows.Count > 0 Then
                z = z.Substring(0, (z.Length - 1))
                RptLp_ItemCode = z
            End If
        End If

        _SalesCode = lbSalesCode.Text.Trim

        ' By default the export gets the whole Lp_SalesCode list built by LoadSalesShow; the
        ' branch below replaces it only for the all-label.
        Dim Temp_Lp_SalesCode As String = Lp_SalesCode
        If LanguageRM.Get_Language(lbSalesCode.Text.ToUpper) = LanguageRM.Get_Language("ALL") Then
            Temp_Lp_SalesCode = ""
            ' All sales staff: codes under the supervisor list Lp_SupCode are collected twice. y
            ' is plain and comma-joined into _SalesCode, and Temp_Lp_SalesCode holds the same
            ' codes through CSQ for the export. With no rows Temp_Lp_SalesCode stays empty.
            dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)

            For II = 0 To dt.Rows.Count - 1
                ID_EMP = dt.Rows(II).Item("EmpCode").ToString
                y = y & ID_EMP & ","
                Temp_Lp_SalesCode &= CSQ(ID_EMP) & ","
            Next
            If dt.Rows.Count > 0 Then
                y = y.Substring(0, (y.Length - 1))
                Temp_Lp_SalesCode = Temp_Lp_SalesCode.Substring(0, (Temp_Lp_SalesCode.Length - 1))
                If LanguageRM.Get_Language(lbSalesCode.Text) = LanguageRM.Get_Language("ALL") Then
                    _SalesCode = y
                Else
                    _SalesCode = lbSalesCode.Text.Trim
                End If
            End If
        End If
        Try
            If rdoIncludingCR.Checked = True Then
                xStatusCN = True
            Else
                xStatusCN = False
            End If
            ' FDate and TDate are shared date strings produced by DataModule.ConvertDateFormat
            ' from the two pickers.
            FDate = DataModule.ConvertDateFormat(DTPFromDate.Value)
            TDate = DataModule.ConvertDateFormat(DTPToDate.Value)

            ' The order of checks decides the export. 72L wins over all else, and the group-by box
            ' chooses the province-grouped form. Then the approved box, then shop-type display
            ' with "(ShopType)" appended to the caption. Last comes the per-customer item summary.
            If RptName.ToUpper.StartsWith("72L") Then
                If chbGroupByAmphurByProvince.Checked = True Then
                    ExcelReport.Rpt_72L_DailySalesFreeReportByCustommerDate_GroupBy_Province(XpCaption1.Text, Temp_Lp_SalesCode, RptLp_Shoptype, RptLp_Province, RptLp_Amphur, FDate, TDate, _CustCode, RptLp_ItemCode, xStatusCN, VatType)
                Else
                    ExcelReport.Rpt_72L_DailySalesFreeReportByCustommerDate(XpCaption1.Text, Temp_Lp_SalesCode, RptLp_Shoptype, RptLp_Province, RptLp_Amphur, FDate, TDate, _CustCode, RptLp_ItemCode, xStatusCN, VatType)
                End If
            ElseIf chbApproved.Checked Then

                ' Only this call gets the approved flag; it is always True here because the branch
                ' is entered only when the box is checked.
                ExcelReport.SUMSALES_Cust_ITEM_yh(XpCaption1.Text, xStatusCN, RptLp_Filter_Cust, FDate, TDate, Temp_Lp_SalesCode, RptLp_Shoptype, RptLp_Province, RptLp_Amphur, RptLp_ItemCode, _CustCode, VatType, chbApproved.Checked)
            ElseIf rdoDisplayByShopType.Checked Then
                ExcelReport.SUMSALES_ShopType_ITEM(XpCaption1.Text & "(ShopType)", xStatusCN, RptLp_Filter_Cust, FDate, TDate, Temp_Lp_SalesCode, RptLp_Shoptype, RptLp_Province, RptLp_Amphur, RptLp_ItemCode, _CustCode, VatType)
            Else
                ExcelReport.SUMSALES_Cust_ITEM(XpCaption1.Text, xStatusCN, RptLp_Filter_Cust, FDate, TDate, Temp_Lp_SalesCode, RptLp_Shoptype, RptLp_Province, RptLp_Amphur, RptLp_ItemCode, _CustCode, VatType)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintSalesRpt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds filters like PrintSalesRpt_To_Excel, loads a report file and previews it with filters
    ''' set as formula fields. It matches labels against the literal "ALL" and the Thai label, not
    ''' through LanguageRM. It takes the customer and item codes from the label text, not the Tag,
    ''' and joins item and sales codes without CSQ.
    ''' </summary>
    Private Sub PrintSalesRpt(ByVal Preview As Boolean)

        Dim ds As New DataSet
        Dim RptDate As String
        Dim I As Integer
        Dim ID_EMP As String
        Dim RptLp_BillCode As String = ""
        Dim RPTLp_SaleCode As String = ""
        Dim ID_Item As String = ""
        Dim RptLp_Shoptype As String = ""
        Dim RptLp_Province As String = ""
        Dim RptLp_Amphur As String = ""


        Dim x, z As String
        Dim RptLp_ItemCode As String = ""


        RptLp_Shoptype = lbShopType.Text
        If lbShopType.Text.Trim = "ALL" Or lbShopType.Text.Trim = "ทั้งหมด" Then
            Dim objShopType As New ShopType
            objShopType.Select_ShopType_RPT(ds)

            For Each dr As DataRow In ds.Tables(0).Rows
                RptLp_Shoptype &= CSQ(CV.String(dr("ShopTypeCode")))
                RptLp_Shoptype &= ","
            Next

            If RptLp_Shoptype.EndsWith(",") Then
                RptLp_Shoptype = RptLp_Shoptype.Substring(0, RptLp_Shoptype.Length - 1)
            End If
        Else
            RptLp_Shoptype = lbShopType.Text
        End If

        If ((cmbProvince.SelectedIndex <> 0) And (cmbProvince.SelectedIndex <> 1)) And (cmbProvince.SelectedIndex <> -1) Then
            RptLp_Province = cmbProvince.SelectedValue
        End If

        If ((cmbAmphur.SelectedIndex <> 0) And (cmbAmphur.SelectedIndex <> 1)) And (cmbAmphur.SelectedIndex <> -1) Then
            RptLp_Amphur = cmbAmphur.SelectedValue
        End If

        Dim RptLp_Filter_Cust As String = ""
        If lbCustomer.Text.ToUpper() = "ALL" Or lbCustomer.Text.Trim() = "ทั้งหมด" Then
            RptLp_Filter_Cust = "0"
            _CustCode = ""
        Else
            RptLp_Filter_Cust = "1"
            _CustCode = lbCustomer.Text
        End If

        RptLp_ItemCode = lbItem.Text
        If lbItem.Text.ToUpper() = "ALL" Or lbItem.Text.Trim() = "ทั้งหมด" Then
            If cmbClass.SelectedValue.ToString.ToUpper <> " #0Select" And cmbClass.SelectedValue.ToString.ToUpper <> " #1ALL".ToUpper Then
                RptLp_BillCode = cmbClass.SelectedValue
            End If
            If cmbCate.SelectedValue.ToString.ToUpper <> " #0Select" And cmbCate.SelectedValue.ToString.ToUpper <> " #1ALL".ToUpper Then
                RPTLp_SaleCode = cmbCate.SelectedValue
            End If

            ' Same four-way product query as the Excel path, each call with an extra False
            ' argument.
            If RptLp_BillCode <> "" And RptLp_BillCode <> " #0Select" AndAlso (RPTLp_SaleCode <> "" And RPTLp_SaleCode <> " #0Select") Then
                dt = ProdObj.GetProductForLookup(RptLp_BillCode, RPTLp_SaleCode, False)
            ElseIf RptLp_BillCode <> "" And RptLp_BillCode <> " #0Select" Then
                dt = ProdObj.GetProductForLookup_Class(RptLp_BillCode, False)
            ElseIf RPTLp_SaleCode <> "" And RPTLp_SaleCode <> " #0Select" Then
                dt = ProdObj.GetProductForLookup_Category(RPTLp_SaleCode, False)
            Else
                dt = ProdObj.GetProductForLookup(False)
            End If

            For I = 0 To dt.Rows.Count - 1
                ID_Item = dt.Rows(I).Item("ItemCode").ToString
                z = z & ID_Item & ","
            Next
            If dt.Rows.Count > 0 Then
                z = z.Substring(0, (z.Length - 1))
                ' This repeats the outer test, so with rows found the joined list replaces the
                ' label text.
                If lbItem.Text.ToUpper() = "ALL" Or lbItem.Text.Trim() = "ทั้งหมด" Then
                    RptLp_ItemCode = z
                Else
                    RptLp_ItemCode = lbItem.Text.Trim
                End If
            End If
        End If

        _SalesCode = lbSalesCode.Text.Trim

        If lbSalesCode.Text.ToUpper = "ALL" Or lbSalesCode.Text.Trim() = "ทั้งหมด" Then
            dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)

            For I = 0 To dt.Rows.Count - 1
                ID_EMP = dt.Rows(I).Item("EmpCode").ToString
                x = x & ID_EMP & ","
            Next
            If dt.Rows.Count > 0 Then
                x = x.Substring(0, (x.Length - 1))
                If lbSalesCode.Text = "ALL" Or lbSalesCode.Text = "ทั้งหมด" Then
                    _SalesCode = x
                Else
                    _SalesCode = lbSalesCode.Text.Trim
                End If
            End If
        End If
        ' The credit-note choice reaches the report as the Chk_CN parameter, "Y" or "N".
        Dim RPT_CN As String
        If rdoIncludingCR.Checked = True Then
            RPT_CN = "Y"
        Else
            RPT_CN = "N"
        End If

        Try

            ' The previous report is closed before loading so each preview starts from a fresh
            ' file under the application's startup folder.
            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\SumSaleNoByCustNoItem.rpt")

            RptDate = DataModule.ConvertDateFormat(DTPFromDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(RptDate)

            RptDate = DataModule.ConvertDateFormat(DTPToDate.Value)
            ReportObj.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(RptDate)
            ReportObj.Report.DataDefinition.FormulaFields("FromGMgrNo").Text = CSQ(lbGMgrCode.Text)
            ReportObj.Report.DataDefinition.FormulaFields("FromMgrNo").Text = CSQ(lbMgr.Text)
            ReportObj.Report.DataDefinition.FormulaFields("FromSupNo").Text = CSQ(lbSup.Text)
            ' Apostrophes are removed from the shop type list before it is wrapped by CSQ, so the
            ' quoted list becomes one plain comma-separated value.
            ReportObj.Report.DataDefinition.FormulaFields("FromShopType").Text = CSQ(RptLp_Shoptype.Replace("'", ""))

            ' From and To for province get the same code, a range of one. With no province chosen
            ' both fields keep whatever the report file defines; the amphur block below works the
            ' same way.
            If RptLp_Province.Length > 0 Then

                ReportObj.Report.DataDefinition.FormulaFields("FromProvince").Text = CSQ(RptLp_Province)
                ReportObj.Report.DataDefinition.FormulaFields("ToProvince").Text = CSQ(RptLp_Province)

            End If

            If RptLp_Amphur.Length > 0 Then

                ReportObj.Report.DataDefinition.FormulaFields("FromAmphur").Text = CSQ(RptLp_Amphur)
                ReportObj.Report.DataDefinition.FormulaFields("ToAmphur").Text = CSQ(RptLp_Amphur)
            End If

            ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)
            ReportObj.Report.DataDefinition.FormulaFields("CustNo").Text = CSQ(_CustCode)
            ReportObj.Report.DataDefinition.FormulaFields("ItemCode").Text = CSQ(RptLp_ItemCode)
            ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(_SalesCode)
            ' The temp-bill flag is written as a quoted '1' or '0' according to
            ' chbIncludeTempBill.
            ReportObj.Report.DataDefinition.FormulaFields("Status_TempBill").Text = IIf(chbIncludeTempBill.Checked, "'1'", "'0'")
            ReportObj.Report.DataDefinition.FormulaFields("IsFillterCustomer").Text = CSQ(RptLp_Filter_Cust)
            ReportObj.Report.SetParameterValue("Chk_CN", RPT_CN)
            ReportObj.Report.DataDefinition.FormulaFields("VATType").Text = CSQ(SysConfObj.GetVatType)

            ' The connection is set after every field and parameter and just before the preview.
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            ReportObj.PreviewReport()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PrintSalesRpt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


#Region "Click Button Lookup : Customer"


    ''' <summary>
    ''' The customer lookup is narrowed by the current province, amphur and shop type. An all-label
    ''' or empty shop type sends an empty string, and the province and amphur values go through CSQ
    ''' first.
    ''' </summary>
    Private Sub btnSearchCust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchCust.Click
        Dim _ShopType As String = ""
        If lbShopType.Text <> "" And LanguageRM.Get_Language(lbShopType.Text.ToUpper) <> LanguageRM.Get_Language("ALL") Then
            _ShopType = lbShopType.Text
        End If

        Dim fLookup As New frmLookupCustomer_New(CSQ(cmbProvince.SelectedValue), CSQ(cmbAmphur.SelectedValue), _ShopType)
        _CustCode = ""
        If fLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The label shows _CustCode, while the Tag keeps Lp_CustCode, which is what
            ' PrintSalesRpt_To_Excel sends.
            lbCustomer.Text = _CustCode
            lbCustomer.Tag = Lp_CustCode
            System.Windows.Forms.SendKeys.Send("{TAB}")

        End If

        fLookup.Dispose()
    End Sub

    Private Sub cmbProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProvince.SelectedIndexChanged
        ' Ignored while the amphur combo is being rebound or before its first load; otherwise the
        ' amphur list is reloaded for the new province.
        If _LoadedAmphur Then
            Try
                If cmbProvince.Text <> "" Then
                    Dim strProvCode As String

                    strProvCode = cmbProvince.SelectedValue.ToString
                    Show_Amphur(strProvCode)
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "cmbProv", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

#End Region

#Region "Click Button Lookup : Item"
    Private Sub btnSearchItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchItem.Click
        Try
            Dim sp As New frmLookupProduct2()
            ' The dialog is narrowed to the chosen class and category; placeholder entries leave
            ' its codes unset.
            If cmbClass.SelectedValue.ToString.ToUpper <> " #0Select".ToUpper And cmbClass.SelectedValue.ToString.ToUpper <> " #1ALL".ToUpper Then
                sp.ClassCode = cmbClass.SelectedValue
            End If

            If cmbCate.SelectedValue.ToString.ToUpper <> " #0Select".ToUpper And cmbCate.SelectedValue.ToString.ToUpper <> " #1ALL".ToUpper Then
                sp.CategoryCode = cmbCate.SelectedValue
            End If
            With sp
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The label shows NewItemCode, and the Tag keeps Selected_ItemCode for the
                    ' Excel print.
                    lbItem.Text = .NewItemCode
                    lbItem.Tag = .Selected_ItemCode
                End If

                sp.Dispose()
                sp.Close()
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnItemLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbClass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClass.SelectedIndexChanged
        ' Ignored until LoadCategoryShow has finished once, so binding cmbClass on load does not
        ' reload categories.
        If _LoadedCate Then
            Try
                If cmbClass.Text <> "" Then
                    LoadCategoryShow(cmbClass.SelectedValue.ToString)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cmbClass", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnShopType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShopType.Click
        Dim fLookup As New frmLookupShopType_New
        _SupCode = ""
        If fLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' ReturnCode is stored as the label text and used as the shop type filter unless it
            ' equals the all-label.
            lbShopType.Text = fLookup.ReturnCode
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If

        fLookup.Dispose()
    End Sub

#End Region

#Region "Click Button Lookup : Branch"

    ''' <summary>
    ''' Branch is the top level, so on OK the GM, manager, supervisor and sales labels all go back
    ''' to the all-label and every employee list is rebuilt, top down.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Dim fLookup As New frmLookupBranch_New
        _BrancCode = ""
        If fLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _LP_Branch_Chk = True
            lbBranchCode.Text = _BrancCode
            System.Windows.Forms.SendKeys.Send("{TAB}")

            lbGMgrCode.Text = sALL
            lbMgr.Text = sALL
            lbSup.Text = sALL
            lbSalesCode.Text = sALL
            LoadGMShowShow()
            LoadMGRShow()
            LoadSupervisorShow()
            LoadSalesShow()

        End If

        fLookup.Dispose()

    End Sub

#End Region

    Private Sub rdoDisplayByShopType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDisplayByShopType.CheckedChanged
        ' The customer group box is hidden while the shop-type display is chosen and shown again
        ' when it is cleared.
        Me.gbCustomer.Visible = Not rdoDisplayByShopType.Checked
    End Sub
End Class
