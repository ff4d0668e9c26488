Partial Class frmEntryCustomer
    Inherits System.Windows.Forms.Form

    Public Sub New()
        CustObj = New Customer()
        CustAddrObj = New CustomerAddress()
        ProvObj = New Province()
        AmphurObj = New Amphur()
        CreditObj = New Credit()
        ShopTypeObj = New ShopType()
        PromObj = New Promotion()
        PriceListObj = New PriceList()
        TripGroupObj = New TripGroup()
        AreaObj = New Area()
        RegionObj = New Region()
        ds = New DataSet()
        dsAddress = New DataSet()
        _LoadedAmphur = False
        dsCustPromotion = New DataSet()
        Loaded = False
        Customer_Auto_Run_CustNo_byKey = "0"
        Use_PriceList_From = ""
        TripGroup_OLD = ""
        VATTYPE = ""
        Found_Image = False
        PhotoPath_BackOffice = ""
        PhotoPath_BackOffice_value3 = ""
        _createfromonetime = False
        _salesno = ""
        _docno = ""
        _new_custno = ""
        _ref_custno = ""
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtTumbol = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabShippingAddress = New System.Windows.Forms.TabPage()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.dgShippingAddress = New System.Windows.Forms.DataGridView()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.DataSet1 = New System.Data.DataSet()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tabDiscountPromotion = New System.Windows.Forms.TabPage()
        Me.lbGroupProm3Date = New System.Windows.Forms.Label()
        Me.lbGroupProm2Date = New System.Windows.Forms.Label()
        Me.lbGroupProm1Date = New System.Windows.Forms.Label()
        Me.lbGroupPromDesc3 = New System.Windows.Forms.Label()
        Me.lbGroupPromDesc2 = New System.Windows.Forms.Label()
        Me.lbGroupPromDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupGroupProm3 = New System.Windows.Forms.Button()
        Me.txtGroupProm3 = New System.Windows.Forms.TextBox()
        Me.btnLookupGroupProm2 = New System.Windows.Forms.Button()
        Me.txtGroupProm2 = New System.Windows.Forms.TextBox()
        Me.btnLookupGroupProm1 = New System.Windows.Forms.Button()
        Me.txtGroupProm1 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lbProm3Date = New System.Windows.Forms.Label()
        Me.lbProm3Desc = New System.Windows.Forms.Label()
        Me.lbProm2Date = New System.Windows.Forms.Label()
        Me.lbProm2Desc = New System.Windows.Forms.Label()
        Me.lbProm1Date = New System.Windows.Forms.Label()
        Me.lbProm1Desc = New System.Windows.Forms.Label()
        Me.btnLookupProm3 = New System.Windows.Forms.Button()
        Me.txtPromotion3 = New System.Windows.Forms.TextBox()
        Me.btnLookupProm2 = New System.Windows.Forms.Button()
        Me.picShop = New System.Windows.Forms.PictureBox()
        Me.picCustomer = New System.Windows.Forms.PictureBox()
        Me.pnlMaps = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnMapRefresh = New System.Windows.Forms.Button()
        Me.btnLookupCustomerForOneTime = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.btnClear2 = New System.Windows.Forms.Button()
        Me.btnClear1 = New System.Windows.Forms.Button()
        Me.pnlPicture = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.GroupBoxReceivedPrintOutFormat = New System.Windows.Forms.GroupBox()
        Me.rdoPrintoutFormatExcludeVat = New System.Windows.Forms.RadioButton()
        Me.rdoPrintoutFormatIncludeVat = New System.Windows.Forms.RadioButton()
        Me.txtPromotion2 = New System.Windows.Forms.TextBox()
        Me.btnLookupProm1 = New System.Windows.Forms.Button()
        Me.txtPromotion1 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tabFreePromotion = New System.Windows.Forms.TabPage()
        Me.lbFreePromByGroupDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByGroup3 = New System.Windows.Forms.Button()
        Me.txtFreePromByGroupNo3 = New System.Windows.Forms.TextBox()
        Me.lbFreePromByGroupDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByGroup2 = New System.Windows.Forms.Button()
        Me.txtFreePromByGroupNo2 = New System.Windows.Forms.TextBox()
        Me.lbFreePromByGroupDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByGroup1 = New System.Windows.Forms.Button()
        Me.txtFreePromByGroupNo1 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lbFreePromByItemDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByItem3 = New System.Windows.Forms.Button()
        Me.txtFreePromByItemNo3 = New System.Windows.Forms.TextBox()
        Me.lbFreePromByItemDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByItem2 = New System.Windows.Forms.Button()
        Me.txtFreePromByItemNo2 = New System.Windows.Forms.TextBox()
        Me.lbFreePromByItemDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByItem1 = New System.Windows.Forms.Button()
        Me.txtFreePromByItemNo1 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.tabDirectShipPromotion = New System.Windows.Forms.TabPage()
        Me.lbDirectShipPromByGroupDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByGroup3 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByGroupNo3 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByGroup2 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByGroupNo2 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByGroup1 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByGroupNo1 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByItem3 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByItemNo3 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByItem2 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByItemNo2 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByItem1 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByItemNo1 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupDate3 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupDate2 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupDate1 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemDate3 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemDate2 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemDate1 = New System.Windows.Forms.Label()
        Me.lblFreePromByGroupDate3 = New System.Windows.Forms.Label()
        Me.lblFreePromByGroupDate2 = New System.Windows.Forms.Label()
        Me.lblFreePromByGroupDate1 = New System.Windows.Forms.Label()
        Me.lblFreePromByItemDate3 = New System.Windows.Forms.Label()
        Me.lblFreePromByItemDate2 = New System.Windows.Forms.Label()
        Me.lblFreePromByItemDate1 = New System.Windows.Forms.Label()
        Me.rdoOB = New System.Windows.Forms.RadioButton()
        Me.rdoVS = New System.Windows.Forms.RadioButton()
        Me.GroupBusinessType = New System.Windows.Forms.GroupBox()
        Me.chkPromItem1Alway = New System.Windows.Forms.CheckBox()
        Me.chkPromItem3Alway = New System.Windows.Forms.CheckBox()
        Me.chkPromItem2Alway = New System.Windows.Forms.CheckBox()
        Me.chkPromGroup3Alway = New System.Windows.Forms.CheckBox()
        Me.chkPromGroup2Alway = New System.Windows.Forms.CheckBox()
        Me.chkPromGroup1Alway = New System.Windows.Forms.CheckBox()
        Me.chkFreeItem1Alway = New System.Windows.Forms.CheckBox()
        Me.chkFreeGroup3Alway = New System.Windows.Forms.CheckBox()
        Me.chkFreeGroup2Alway = New System.Windows.Forms.CheckBox()
        Me.chkFreeGroup1Alway = New System.Windows.Forms.CheckBox()
        Me.chkFreeItem3Alway = New System.Windows.Forms.CheckBox()
        Me.chkFreeItem2Alway = New System.Windows.Forms.CheckBox()
        Me.chkDSG3Alway = New System.Windows.Forms.CheckBox()
        Me.chkDSG2Alway = New System.Windows.Forms.CheckBox()
        Me.chkDSG1Alway = New System.Windows.Forms.CheckBox()
        Me.chkDSI3Alway = New System.Windows.Forms.CheckBox()
        Me.chkDSI2Alway = New System.Windows.Forms.CheckBox()
        Me.chkDSI1Alway = New System.Windows.Forms.CheckBox()
        Me.btnRegionLookup = New System.Windows.Forms.Button()
        Me.lblRegionDesc = New System.Windows.Forms.Label()
        Me.txtRegionCode = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtShopType = New System.Windows.Forms.TextBox()
        Me.lbShopTypeDesc = New System.Windows.Forms.Label()
        Me.btnShopTypeLookup = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbProv = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbAmphur = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtContact1 = New System.Windows.Forms.TextBox()
        Me.txtContact2 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbPriceList = New System.Windows.Forms.ComboBox()
        Me.chkDefault = New System.Windows.Forms.CheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtAreaCode = New System.Windows.Forms.TextBox()
        Me.lblAreaDesc = New System.Windows.Forms.Label()
        Me.btnAreaLookup = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnTripGroupLookup = New System.Windows.Forms.Button()
        Me.lbGroupName = New System.Windows.Forms.Label()
        Me.txtGroupCode = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.TabControlCustomer = New System.Windows.Forms.TabControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtLimit = New System.Windows.Forms.TextBox()
        Me.ComboPayType = New System.Windows.Forms.ComboBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.cmbTerm = New System.Windows.Forms.ComboBox()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.lbAvgItem = New System.Windows.Forms.Label()
        Me.lbAvgSale = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupPattern = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelMonthly = New System.Windows.Forms.Panel()
        Me.RadioDayOfWeek = New System.Windows.Forms.RadioButton()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ComboDayOfMonth = New System.Windows.Forms.ComboBox()
        Me.RadioDayOfMonth = New System.Windows.Forms.RadioButton()
        Me.ComboDaySeq = New System.Windows.Forms.ComboBox()
        Me.ComboDay = New System.Windows.Forms.ComboBox()
        Me.PanelWeekly = New System.Windows.Forms.Panel()
        Me.chkSunday = New System.Windows.Forms.CheckBox()
        Me.chkFriday = New System.Windows.Forms.CheckBox()
        Me.chkThursday = New System.Windows.Forms.CheckBox()
        Me.chkSaturday = New System.Windows.Forms.CheckBox()
        Me.chkWednesday = New System.Windows.Forms.CheckBox()
        Me.chkTuesday = New System.Windows.Forms.CheckBox()
        Me.chkMonday = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtEveryWeeks = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.PanelDaily = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtEveryDays = New System.Windows.Forms.TextBox()
        Me.RadioEveryWorkDays = New System.Windows.Forms.RadioButton()
        Me.RadioEveryDays = New System.Windows.Forms.RadioButton()
        Me.RadioMonthly = New System.Windows.Forms.RadioButton()
        Me.RadioWeekly = New System.Windows.Forms.RadioButton()
        Me.RadioDaily = New System.Windows.Forms.RadioButton()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.chkOneTime = New System.Windows.Forms.CheckBox()
        Me.RadioNoUse = New System.Windows.Forms.RadioButton()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.RadioDayOfTrip = New System.Windows.Forms.RadioButton()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ComboDayOfTrip = New System.Windows.Forms.ComboBox()
        Me.TabAddress = New System.Windows.Forms.TabPage()
        Me.TabPromotion = New System.Windows.Forms.TabPage()
        Me.TabCredit = New System.Windows.Forms.TabPage()
        Me.TabVisitPattern = New System.Windows.Forms.TabPage()
        Me.txtLongtitude = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtLatitude = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.btnAddCreditTerm = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TabProperties = New System.Windows.Forms.TabPage()
        Me.dgAttribute = New System.Windows.Forms.DataGridView()
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption()
        Me.TabPromView = New System.Windows.Forms.TabPage()
        Me.dgPromView = New System.Windows.Forms.DataGridView()
        Me.chbTempBill = New System.Windows.Forms.CheckBox()
        Me.TabGeneral = New System.Windows.Forms.TabPage()
        Me.cboCompany = New System.Windows.Forms.ComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.ColTableCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDataCode = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblBranchDesc = New System.Windows.Forms.Label()
        Me.txtTaxBranchID = New System.Windows.Forms.TextBox()
        Me.labelTaxBranchID = New System.Windows.Forms.Label()
        Me.txtTaxID = New System.Windows.Forms.TextBox()
        Me.labelTaxID = New System.Windows.Forms.Label()
        Me.ColBranchNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColBranchName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPhone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtPreName = New System.Windows.Forms.TextBox()
        Me.ColCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCreatedDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCreatedTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPromType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColOrdering = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPromNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPromDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAlway = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColStartDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColEndDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SuspendLayout()
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Size = New System.Drawing.Size(760, 26)
        Me.xpcFormName.Text = "Customer"
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.xpcFormName)
        Me.TabControlCustomer.Name = "TabControlCustomer"
        Me.TabControlCustomer.Location = New System.Drawing.Point(5, 30)
        Me.TabControlCustomer.Size = New System.Drawing.Size(750, 470)
        Me.Controls.Add(Me.TabControlCustomer)
        Me.TabGeneral.Name = "TabGeneral"
        Me.TabGeneral.Text = "General"
        Me.TabGeneral.UseVisualStyleBackColor = True
        Me.TabControlCustomer.TabPages.Add(Me.TabGeneral)
        Me.TabAddress.Name = "TabAddress"
        Me.TabAddress.Text = "Address"
        Me.TabAddress.UseVisualStyleBackColor = True
        Me.TabControlCustomer.TabPages.Add(Me.TabAddress)
        Me.TabCredit.Name = "TabCredit"
        Me.TabCredit.Text = "Credit"
        Me.TabCredit.UseVisualStyleBackColor = True
        Me.TabControlCustomer.TabPages.Add(Me.TabCredit)
        Me.TabVisitPattern.Name = "TabVisitPattern"
        Me.TabVisitPattern.Text = "Visit Pattern"
        Me.TabVisitPattern.UseVisualStyleBackColor = True
        Me.TabControlCustomer.TabPages.Add(Me.TabVisitPattern)
        Me.TabPromotion.Name = "TabPromotion"
        Me.TabPromotion.Text = "Promotion"
        Me.TabPromotion.UseVisualStyleBackColor = True
        Me.TabControlCustomer.TabPages.Add(Me.TabPromotion)
        Me.TabShippingAddress.Name = "TabShippingAddress"
        Me.TabShippingAddress.Text = "Shipping Address"
        Me.TabShippingAddress.UseVisualStyleBackColor = True
        Me.TabControlCustomer.TabPages.Add(Me.TabShippingAddress)
        Me.TabProperties.Name = "TabProperties"
        Me.TabProperties.Text = "Properties"
        Me.TabProperties.UseVisualStyleBackColor = True
        Me.TabControlCustomer.TabPages.Add(Me.TabProperties)
        Me.TabPromView.Name = "TabPromView"
        Me.TabPromView.Text = "Promotion View"
        Me.TabPromView.UseVisualStyleBackColor = True
        Me.TabControlCustomer.TabPages.Add(Me.TabPromView)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Location = New System.Drawing.Point(560, 510)
        Me.btnSave.Size = New System.Drawing.Size(90, 28)
        Me.btnSave.Text = "Save"
        Me.Controls.Add(Me.btnSave)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Location = New System.Drawing.Point(660, 510)
        Me.btnClose.Size = New System.Drawing.Size(90, 28)
        Me.btnClose.Text = "Close"
        Me.Controls.Add(Me.btnClose)
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Text = "Customer No."
        Me.TabGeneral.Controls.Add(Me.Label1)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Location = New System.Drawing.Point(125, 12)
        Me.txtCode.Size = New System.Drawing.Size(150, 21)
        Me.TabGeneral.Controls.Add(Me.txtCode)
        Me.btnLookupCustomerForOneTime.Name = "btnLookupCustomerForOneTime"
        Me.btnLookupCustomerForOneTime.Location = New System.Drawing.Point(278, 11)
        Me.btnLookupCustomerForOneTime.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupCustomerForOneTime.Text = "..."
        Me.TabGeneral.Controls.Add(Me.btnLookupCustomerForOneTime)
        Me.Label31.Name = "Label31"
        Me.Label31.Location = New System.Drawing.Point(10, 43)
        Me.Label31.Size = New System.Drawing.Size(110, 20)
        Me.Label31.Text = "Prefix"
        Me.TabGeneral.Controls.Add(Me.Label31)
        Me.txtPreName.Name = "txtPreName"
        Me.txtPreName.Location = New System.Drawing.Point(125, 40)
        Me.txtPreName.Size = New System.Drawing.Size(150, 21)
        Me.TabGeneral.Controls.Add(Me.txtPreName)
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(10, 71)
        Me.Label8.Size = New System.Drawing.Size(110, 20)
        Me.Label8.Text = "Customer Name"
        Me.TabGeneral.Controls.Add(Me.Label8)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Location = New System.Drawing.Point(125, 68)
        Me.txtDesc.Size = New System.Drawing.Size(330, 21)
        Me.TabGeneral.Controls.Add(Me.txtDesc)
        Me.Label53.Name = "Label53"
        Me.Label53.Location = New System.Drawing.Point(10, 99)
        Me.Label53.Size = New System.Drawing.Size(110, 20)
        Me.Label53.Text = "Company"
        Me.TabGeneral.Controls.Add(Me.Label53)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Location = New System.Drawing.Point(125, 96)
        Me.cboCompany.Size = New System.Drawing.Size(200, 21)
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabGeneral.Controls.Add(Me.cboCompany)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(10, 127)
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.Text = "Branch"
        Me.TabGeneral.Controls.Add(Me.Label4)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Location = New System.Drawing.Point(125, 124)
        Me.cboBranch.Size = New System.Drawing.Size(200, 21)
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabGeneral.Controls.Add(Me.cboBranch)
        Me.lblBranchDesc.Name = "lblBranchDesc"
        Me.lblBranchDesc.Location = New System.Drawing.Point(330, 127)
        Me.lblBranchDesc.Size = New System.Drawing.Size(150, 20)
        Me.lblBranchDesc.Text = ""
        Me.TabGeneral.Controls.Add(Me.lblBranchDesc)
        Me.Label40.Name = "Label40"
        Me.Label40.Location = New System.Drawing.Point(10, 155)
        Me.Label40.Size = New System.Drawing.Size(110, 20)
        Me.Label40.Text = "Trip Group"
        Me.TabGeneral.Controls.Add(Me.Label40)
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Location = New System.Drawing.Point(125, 152)
        Me.txtGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.TabGeneral.Controls.Add(Me.txtGroupCode)
        Me.btnTripGroupLookup.Name = "btnTripGroupLookup"
        Me.btnTripGroupLookup.Location = New System.Drawing.Point(228, 151)
        Me.btnTripGroupLookup.Size = New System.Drawing.Size(25, 23)
        Me.btnTripGroupLookup.Text = "..."
        Me.TabGeneral.Controls.Add(Me.btnTripGroupLookup)
        Me.lbGroupName.Name = "lbGroupName"
        Me.lbGroupName.Location = New System.Drawing.Point(256, 155)
        Me.lbGroupName.Size = New System.Drawing.Size(250, 20)
        Me.lbGroupName.Text = ""
        Me.TabGeneral.Controls.Add(Me.lbGroupName)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(10, 183)
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.Text = "Shop Type"
        Me.TabGeneral.Controls.Add(Me.Label3)
        Me.txtShopType.Name = "txtShopType"
        Me.txtShopType.Location = New System.Drawing.Point(125, 180)
        Me.txtShopType.Size = New System.Drawing.Size(100, 21)
        Me.TabGeneral.Controls.Add(Me.txtShopType)
        Me.btnShopTypeLookup.Name = "btnShopTypeLookup"
        Me.btnShopTypeLookup.Location = New System.Drawing.Point(228, 179)
        Me.btnShopTypeLookup.Size = New System.Drawing.Size(25, 23)
        Me.btnShopTypeLookup.Text = "..."
        Me.TabGeneral.Controls.Add(Me.btnShopTypeLookup)
        Me.lbShopTypeDesc.Name = "lbShopTypeDesc"
        Me.lbShopTypeDesc.Location = New System.Drawing.Point(256, 183)
        Me.lbShopTypeDesc.Size = New System.Drawing.Size(250, 20)
        Me.lbShopTypeDesc.Text = ""
        Me.TabGeneral.Controls.Add(Me.lbShopTypeDesc)
        Me.Label33.Name = "Label33"
        Me.Label33.Location = New System.Drawing.Point(10, 211)
        Me.Label33.Size = New System.Drawing.Size(110, 20)
        Me.Label33.Text = "Area"
        Me.TabGeneral.Controls.Add(Me.Label33)
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Location = New System.Drawing.Point(125, 208)
        Me.txtAreaCode.Size = New System.Drawing.Size(100, 21)
        Me.TabGeneral.Controls.Add(Me.txtAreaCode)
        Me.btnAreaLookup.Name = "btnAreaLookup"
        Me.btnAreaLookup.Location = New System.Drawing.Point(228, 207)
        Me.btnAreaLookup.Size = New System.Drawing.Size(25, 23)
        Me.btnAreaLookup.Text = "..."
        Me.TabGeneral.Controls.Add(Me.btnAreaLookup)
        Me.lblAreaDesc.Name = "lblAreaDesc"
        Me.lblAreaDesc.Location = New System.Drawing.Point(256, 211)
        Me.lblAreaDesc.Size = New System.Drawing.Size(250, 20)
        Me.lblAreaDesc.Text = ""
        Me.TabGeneral.Controls.Add(Me.lblAreaDesc)
        Me.Label51.Name = "Label51"
        Me.Label51.Location = New System.Drawing.Point(10, 239)
        Me.Label51.Size = New System.Drawing.Size(110, 20)
        Me.Label51.Text = "Region"
        Me.TabGeneral.Controls.Add(Me.Label51)
        Me.txtRegionCode.Name = "txtRegionCode"
        Me.txtRegionCode.Location = New System.Drawing.Point(125, 236)
        Me.txtRegionCode.Size = New System.Drawing.Size(100, 21)
        Me.TabGeneral.Controls.Add(Me.txtRegionCode)
        Me.btnRegionLookup.Name = "btnRegionLookup"
        Me.btnRegionLookup.Location = New System.Drawing.Point(228, 235)
        Me.btnRegionLookup.Size = New System.Drawing.Size(25, 23)
        Me.btnRegionLookup.Text = "..."
        Me.TabGeneral.Controls.Add(Me.btnRegionLookup)
        Me.lblRegionDesc.Name = "lblRegionDesc"
        Me.lblRegionDesc.Location = New System.Drawing.Point(256, 239)
        Me.lblRegionDesc.Size = New System.Drawing.Size(250, 20)
        Me.lblRegionDesc.Text = ""
        Me.TabGeneral.Controls.Add(Me.lblRegionDesc)
        Me.Label20.Name = "Label20"
        Me.Label20.Location = New System.Drawing.Point(10, 267)
        Me.Label20.Size = New System.Drawing.Size(110, 20)
        Me.Label20.Text = "Status"
        Me.TabGeneral.Controls.Add(Me.Label20)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Location = New System.Drawing.Point(125, 264)
        Me.cmbStatus.Size = New System.Drawing.Size(150, 21)
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabGeneral.Controls.Add(Me.cmbStatus)
        Me.chkOneTime.Name = "chkOneTime"
        Me.chkOneTime.Location = New System.Drawing.Point(125, 292)
        Me.chkOneTime.Size = New System.Drawing.Size(150, 22)
        Me.chkOneTime.Text = "One Time"
        Me.TabGeneral.Controls.Add(Me.chkOneTime)
        Me.chbTempBill.Name = "chbTempBill"
        Me.chbTempBill.Location = New System.Drawing.Point(280, 292)
        Me.chbTempBill.Size = New System.Drawing.Size(150, 22)
        Me.chbTempBill.Text = "Temporary Bill"
        Me.TabGeneral.Controls.Add(Me.chbTempBill)
        Me.GroupBusinessType.Name = "GroupBusinessType"
        Me.GroupBusinessType.Location = New System.Drawing.Point(10, 318)
        Me.GroupBusinessType.Size = New System.Drawing.Size(210, 48)
        Me.GroupBusinessType.Text = "Business Type"
        Me.TabGeneral.Controls.Add(Me.GroupBusinessType)
        Me.rdoVS.Name = "rdoVS"
        Me.rdoVS.Location = New System.Drawing.Point(10, 18)
        Me.rdoVS.Size = New System.Drawing.Size(90, 22)
        Me.rdoVS.Text = "Van Sales"
        Me.rdoVS.Checked = True
        Me.GroupBusinessType.Controls.Add(Me.rdoVS)
        Me.rdoOB.Name = "rdoOB"
        Me.rdoOB.Location = New System.Drawing.Point(105, 18)
        Me.rdoOB.Size = New System.Drawing.Size(100, 22)
        Me.rdoOB.Text = "Order Booking"
        Me.GroupBusinessType.Controls.Add(Me.rdoOB)
        Me.GroupBoxReceivedPrintOutFormat.Name = "GroupBoxReceivedPrintOutFormat"
        Me.GroupBoxReceivedPrintOutFormat.Location = New System.Drawing.Point(230, 318)
        Me.GroupBoxReceivedPrintOutFormat.Size = New System.Drawing.Size(260, 48)
        Me.GroupBoxReceivedPrintOutFormat.Text = "Printout Format"
        Me.TabGeneral.Controls.Add(Me.GroupBoxReceivedPrintOutFormat)
        Me.rdoPrintoutFormatIncludeVat.Name = "rdoPrintoutFormatIncludeVat"
        Me.rdoPrintoutFormatIncludeVat.Location = New System.Drawing.Point(10, 18)
        Me.rdoPrintoutFormatIncludeVat.Size = New System.Drawing.Size(115, 22)
        Me.rdoPrintoutFormatIncludeVat.Text = "Include VAT"
        Me.rdoPrintoutFormatIncludeVat.Checked = True
        Me.GroupBoxReceivedPrintOutFormat.Controls.Add(Me.rdoPrintoutFormatIncludeVat)
        Me.rdoPrintoutFormatExcludeVat.Name = "rdoPrintoutFormatExcludeVat"
        Me.rdoPrintoutFormatExcludeVat.Location = New System.Drawing.Point(130, 18)
        Me.rdoPrintoutFormatExcludeVat.Size = New System.Drawing.Size(120, 22)
        Me.rdoPrintoutFormatExcludeVat.Text = "Exclude VAT"
        Me.GroupBoxReceivedPrintOutFormat.Controls.Add(Me.rdoPrintoutFormatExcludeVat)
        Me.Label14.Name = "Label14"
        Me.Label14.Location = New System.Drawing.Point(10, 378)
        Me.Label14.Size = New System.Drawing.Size(110, 20)
        Me.Label14.Text = "Average Sale"
        Me.TabGeneral.Controls.Add(Me.Label14)
        Me.lbAvgSale.Name = "lbAvgSale"
        Me.lbAvgSale.Location = New System.Drawing.Point(125, 378)
        Me.lbAvgSale.Size = New System.Drawing.Size(100, 20)
        Me.lbAvgSale.Text = "0"
        Me.TabGeneral.Controls.Add(Me.lbAvgSale)
        Me.Label16.Name = "Label16"
        Me.Label16.Location = New System.Drawing.Point(230, 378)
        Me.Label16.Size = New System.Drawing.Size(100, 20)
        Me.Label16.Text = "Average Item"
        Me.TabGeneral.Controls.Add(Me.Label16)
        Me.lbAvgItem.Name = "lbAvgItem"
        Me.lbAvgItem.Location = New System.Drawing.Point(335, 378)
        Me.lbAvgItem.Size = New System.Drawing.Size(100, 20)
        Me.lbAvgItem.Text = "0"
        Me.TabGeneral.Controls.Add(Me.lbAvgItem)
        Me.pnlPicture.Name = "pnlPicture"
        Me.pnlPicture.Location = New System.Drawing.Point(500, 10)
        Me.pnlPicture.Size = New System.Drawing.Size(235, 420)
        Me.TabGeneral.Controls.Add(Me.pnlPicture)
        Me.picCustomer.Name = "picCustomer"
        Me.picCustomer.Location = New System.Drawing.Point(5, 5)
        Me.picCustomer.Size = New System.Drawing.Size(220, 170)
        Me.picCustomer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCustomer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picCustomer.Tag = ""
        Me.pnlPicture.Controls.Add(Me.picCustomer)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Location = New System.Drawing.Point(5, 180)
        Me.LinkLabel1.Size = New System.Drawing.Size(150, 20)
        Me.LinkLabel1.Text = "Customer Photo"
        Me.pnlPicture.Controls.Add(Me.LinkLabel1)
        Me.btnClear1.Name = "btnClear1"
        Me.btnClear1.Location = New System.Drawing.Point(160, 178)
        Me.btnClear1.Size = New System.Drawing.Size(65, 23)
        Me.btnClear1.Text = "Clear"
        Me.pnlPicture.Controls.Add(Me.btnClear1)
        Me.picShop.Name = "picShop"
        Me.picShop.Location = New System.Drawing.Point(5, 210)
        Me.picShop.Size = New System.Drawing.Size(220, 170)
        Me.picShop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picShop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picShop.Tag = ""
        Me.pnlPicture.Controls.Add(Me.picShop)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Location = New System.Drawing.Point(5, 385)
        Me.LinkLabel2.Size = New System.Drawing.Size(150, 20)
        Me.LinkLabel2.Text = "Shop Photo"
        Me.pnlPicture.Controls.Add(Me.LinkLabel2)
        Me.btnClear2.Name = "btnClear2"
        Me.btnClear2.Location = New System.Drawing.Point(160, 383)
        Me.btnClear2.Size = New System.Drawing.Size(65, 23)
        Me.btnClear2.Text = "Clear"
        Me.pnlPicture.Controls.Add(Me.btnClear2)
        Me.Label9.Name = "Label9"
        Me.Label9.Location = New System.Drawing.Point(10, 15)
        Me.Label9.Size = New System.Drawing.Size(110, 20)
        Me.Label9.Text = "Address 1"
        Me.TabAddress.Controls.Add(Me.Label9)
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Location = New System.Drawing.Point(125, 12)
        Me.txtAddress1.Size = New System.Drawing.Size(350, 21)
        Me.TabAddress.Controls.Add(Me.txtAddress1)
        Me.Label10.Name = "Label10"
        Me.Label10.Location = New System.Drawing.Point(10, 43)
        Me.Label10.Size = New System.Drawing.Size(110, 20)
        Me.Label10.Text = "Address 2"
        Me.TabAddress.Controls.Add(Me.Label10)
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Location = New System.Drawing.Point(125, 40)
        Me.txtAddress2.Size = New System.Drawing.Size(350, 21)
        Me.TabAddress.Controls.Add(Me.txtAddress2)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(10, 71)
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "Tumbol"
        Me.TabAddress.Controls.Add(Me.Label2)
        Me.txtTumbol.Name = "txtTumbol"
        Me.txtTumbol.Location = New System.Drawing.Point(125, 68)
        Me.txtTumbol.Size = New System.Drawing.Size(200, 21)
        Me.TabAddress.Controls.Add(Me.txtTumbol)
        Me.Label17.Name = "Label17"
        Me.Label17.Location = New System.Drawing.Point(10, 99)
        Me.Label17.Size = New System.Drawing.Size(110, 20)
        Me.Label17.Text = "Province"
        Me.TabAddress.Controls.Add(Me.Label17)
        Me.cmbProv.Name = "cmbProv"
        Me.cmbProv.Location = New System.Drawing.Point(125, 96)
        Me.cmbProv.Size = New System.Drawing.Size(200, 21)
        Me.cmbProv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabAddress.Controls.Add(Me.cmbProv)
        Me.Label18.Name = "Label18"
        Me.Label18.Location = New System.Drawing.Point(10, 127)
        Me.Label18.Size = New System.Drawing.Size(110, 20)
        Me.Label18.Text = "Amphur"
        Me.TabAddress.Controls.Add(Me.Label18)
        Me.cmbAmphur.Name = "cmbAmphur"
        Me.cmbAmphur.Location = New System.Drawing.Point(125, 124)
        Me.cmbAmphur.Size = New System.Drawing.Size(200, 21)
        Me.cmbAmphur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabAddress.Controls.Add(Me.cmbAmphur)
        Me.Label39.Name = "Label39"
        Me.Label39.Location = New System.Drawing.Point(10, 155)
        Me.Label39.Size = New System.Drawing.Size(110, 20)
        Me.Label39.Text = "Post Code"
        Me.TabAddress.Controls.Add(Me.Label39)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Location = New System.Drawing.Point(125, 152)
        Me.txtPostCode.Size = New System.Drawing.Size(100, 21)
        Me.TabAddress.Controls.Add(Me.txtPostCode)
        Me.Label11.Name = "Label11"
        Me.Label11.Location = New System.Drawing.Point(10, 183)
        Me.Label11.Size = New System.Drawing.Size(110, 20)
        Me.Label11.Text = "Phone"
        Me.TabAddress.Controls.Add(Me.Label11)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Location = New System.Drawing.Point(125, 180)
        Me.txtPhone.Size = New System.Drawing.Size(200, 21)
        Me.TabAddress.Controls.Add(Me.txtPhone)
        Me.Label36.Name = "Label36"
        Me.Label36.Location = New System.Drawing.Point(10, 211)
        Me.Label36.Size = New System.Drawing.Size(110, 20)
        Me.Label36.Text = "E-mail"
        Me.TabAddress.Controls.Add(Me.Label36)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Location = New System.Drawing.Point(125, 208)
        Me.txtEmail.Size = New System.Drawing.Size(200, 21)
        Me.TabAddress.Controls.Add(Me.txtEmail)
        Me.Label19.Name = "Label19"
        Me.Label19.Location = New System.Drawing.Point(10, 239)
        Me.Label19.Size = New System.Drawing.Size(110, 20)
        Me.Label19.Text = "Contact 1"
        Me.TabAddress.Controls.Add(Me.Label19)
        Me.txtContact1.Name = "txtContact1"
        Me.txtContact1.Location = New System.Drawing.Point(125, 236)
        Me.txtContact1.Size = New System.Drawing.Size(200, 21)
        Me.TabAddress.Controls.Add(Me.txtContact1)
        Me.Label21.Name = "Label21"
        Me.Label21.Location = New System.Drawing.Point(10, 267)
        Me.Label21.Size = New System.Drawing.Size(110, 20)
        Me.Label21.Text = "Contact 2"
        Me.TabAddress.Controls.Add(Me.Label21)
        Me.txtContact2.Name = "txtContact2"
        Me.txtContact2.Location = New System.Drawing.Point(125, 264)
        Me.txtContact2.Size = New System.Drawing.Size(200, 21)
        Me.TabAddress.Controls.Add(Me.txtContact2)
        Me.labelTaxID.Name = "labelTaxID"
        Me.labelTaxID.Location = New System.Drawing.Point(10, 295)
        Me.labelTaxID.Size = New System.Drawing.Size(110, 20)
        Me.labelTaxID.Text = "Tax ID"
        Me.TabAddress.Controls.Add(Me.labelTaxID)
        Me.txtTaxID.Name = "txtTaxID"
        Me.txtTaxID.Location = New System.Drawing.Point(125, 292)
        Me.txtTaxID.Size = New System.Drawing.Size(150, 21)
        Me.TabAddress.Controls.Add(Me.txtTaxID)
        Me.labelTaxBranchID.Name = "labelTaxBranchID"
        Me.labelTaxBranchID.Location = New System.Drawing.Point(10, 323)
        Me.labelTaxBranchID.Size = New System.Drawing.Size(110, 20)
        Me.labelTaxBranchID.Text = "Tax Branch ID"
        Me.TabAddress.Controls.Add(Me.labelTaxBranchID)
        Me.txtTaxBranchID.Name = "txtTaxBranchID"
        Me.txtTaxBranchID.Location = New System.Drawing.Point(125, 320)
        Me.txtTaxBranchID.Size = New System.Drawing.Size(100, 21)
        Me.TabAddress.Controls.Add(Me.txtTaxBranchID)
        Me.Label37.Name = "Label37"
        Me.Label37.Location = New System.Drawing.Point(10, 351)
        Me.Label37.Size = New System.Drawing.Size(110, 20)
        Me.Label37.Text = "Latitude"
        Me.TabAddress.Controls.Add(Me.Label37)
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.Location = New System.Drawing.Point(125, 348)
        Me.txtLatitude.Size = New System.Drawing.Size(120, 21)
        Me.TabAddress.Controls.Add(Me.txtLatitude)
        Me.Label38.Name = "Label38"
        Me.Label38.Location = New System.Drawing.Point(10, 379)
        Me.Label38.Size = New System.Drawing.Size(110, 20)
        Me.Label38.Text = "Longtitude"
        Me.TabAddress.Controls.Add(Me.Label38)
        Me.txtLongtitude.Name = "txtLongtitude"
        Me.txtLongtitude.Location = New System.Drawing.Point(125, 376)
        Me.txtLongtitude.Size = New System.Drawing.Size(120, 21)
        Me.TabAddress.Controls.Add(Me.txtLongtitude)
        Me.btnMapRefresh.Name = "btnMapRefresh"
        Me.btnMapRefresh.Location = New System.Drawing.Point(375, 374)
        Me.btnMapRefresh.Size = New System.Drawing.Size(90, 25)
        Me.btnMapRefresh.Text = "Map"
        Me.TabAddress.Controls.Add(Me.btnMapRefresh)
        Me.pnlMaps.Name = "pnlMaps"
        Me.pnlMaps.Location = New System.Drawing.Point(480, 12)
        Me.pnlMaps.Size = New System.Drawing.Size(255, 410)
        Me.TabAddress.Controls.Add(Me.pnlMaps)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.Size = New System.Drawing.Size(255, 410)
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Visible = False
        Me.pnlMaps.Controls.Add(Me.WebBrowser1)
        Me.Label12.Name = "Label12"
        Me.Label12.Location = New System.Drawing.Point(10, 15)
        Me.Label12.Size = New System.Drawing.Size(110, 20)
        Me.Label12.Text = "Pay Type"
        Me.TabCredit.Controls.Add(Me.Label12)
        Me.ComboPayType.Name = "ComboPayType"
        Me.ComboPayType.Location = New System.Drawing.Point(125, 12)
        Me.ComboPayType.Size = New System.Drawing.Size(150, 21)
        Me.ComboPayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabCredit.Controls.Add(Me.ComboPayType)
        Me.Label22.Name = "Label22"
        Me.Label22.Location = New System.Drawing.Point(10, 43)
        Me.Label22.Size = New System.Drawing.Size(110, 20)
        Me.Label22.Text = "Credit Term"
        Me.TabCredit.Controls.Add(Me.Label22)
        Me.cmbTerm.Name = "cmbTerm"
        Me.cmbTerm.Location = New System.Drawing.Point(125, 40)
        Me.cmbTerm.Size = New System.Drawing.Size(150, 21)
        Me.cmbTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabCredit.Controls.Add(Me.cmbTerm)
        Me.btnAddCreditTerm.Name = "btnAddCreditTerm"
        Me.btnAddCreditTerm.Location = New System.Drawing.Point(278, 39)
        Me.btnAddCreditTerm.Size = New System.Drawing.Size(25, 23)
        Me.btnAddCreditTerm.Text = "+"
        Me.TabCredit.Controls.Add(Me.btnAddCreditTerm)
        Me.Label23.Name = "Label23"
        Me.Label23.Location = New System.Drawing.Point(10, 71)
        Me.Label23.Size = New System.Drawing.Size(110, 20)
        Me.Label23.Text = "Credit Limit"
        Me.TabCredit.Controls.Add(Me.Label23)
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.Location = New System.Drawing.Point(125, 68)
        Me.txtLimit.Size = New System.Drawing.Size(150, 21)
        Me.TabCredit.Controls.Add(Me.txtLimit)
        Me.Label24.Name = "Label24"
        Me.Label24.Location = New System.Drawing.Point(10, 99)
        Me.Label24.Size = New System.Drawing.Size(110, 20)
        Me.Label24.Text = "Balance"
        Me.TabCredit.Controls.Add(Me.Label24)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Location = New System.Drawing.Point(125, 96)
        Me.txtBalance.Size = New System.Drawing.Size(150, 21)
        Me.TabCredit.Controls.Add(Me.txtBalance)
        Me.GroupPattern.Name = "GroupPattern"
        Me.GroupPattern.Location = New System.Drawing.Point(10, 10)
        Me.GroupPattern.Size = New System.Drawing.Size(720, 300)
        Me.GroupPattern.Text = "Visit Pattern"
        Me.TabVisitPattern.Controls.Add(Me.GroupPattern)
        Me.RadioNoUse.Name = "RadioNoUse"
        Me.RadioNoUse.Location = New System.Drawing.Point(10, 25)
        Me.RadioNoUse.Size = New System.Drawing.Size(100, 22)
        Me.RadioNoUse.Text = "No Use"
        Me.RadioNoUse.Checked = True
        Me.GroupPattern.Controls.Add(Me.RadioNoUse)
        Me.RadioDaily.Name = "RadioDaily"
        Me.RadioDaily.Location = New System.Drawing.Point(10, 55)
        Me.RadioDaily.Size = New System.Drawing.Size(100, 22)
        Me.RadioDaily.Text = "Daily"
        Me.GroupPattern.Controls.Add(Me.RadioDaily)
        Me.RadioWeekly.Name = "RadioWeekly"
        Me.RadioWeekly.Location = New System.Drawing.Point(10, 85)
        Me.RadioWeekly.Size = New System.Drawing.Size(100, 22)
        Me.RadioWeekly.Text = "Weekly"
        Me.GroupPattern.Controls.Add(Me.RadioWeekly)
        Me.RadioMonthly.Name = "RadioMonthly"
        Me.RadioMonthly.Location = New System.Drawing.Point(10, 115)
        Me.RadioMonthly.Size = New System.Drawing.Size(100, 22)
        Me.RadioMonthly.Text = "Monthly"
        Me.GroupPattern.Controls.Add(Me.RadioMonthly)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(118, 20)
        Me.Panel1.Size = New System.Drawing.Size(2, 270)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GroupPattern.Controls.Add(Me.Panel1)
        Me.PanelDaily.Name = "PanelDaily"
        Me.PanelDaily.Location = New System.Drawing.Point(130, 20)
        Me.PanelDaily.Size = New System.Drawing.Size(580, 270)
        Me.PanelDaily.Visible = False
        Me.GroupPattern.Controls.Add(Me.PanelDaily)
        Me.RadioEveryDays.Name = "RadioEveryDays"
        Me.RadioEveryDays.Location = New System.Drawing.Point(5, 5)
        Me.RadioEveryDays.Size = New System.Drawing.Size(70, 22)
        Me.RadioEveryDays.Text = "Every"
        Me.RadioEveryDays.Checked = True
        Me.PanelDaily.Controls.Add(Me.RadioEveryDays)
        Me.txtEveryDays.Name = "txtEveryDays"
        Me.txtEveryDays.Location = New System.Drawing.Point(80, 5)
        Me.txtEveryDays.Size = New System.Drawing.Size(50, 21)
        Me.txtEveryDays.Text = "1"
        Me.PanelDaily.Controls.Add(Me.txtEveryDays)
        Me.Label28.Name = "Label28"
        Me.Label28.Location = New System.Drawing.Point(135, 8)
        Me.Label28.Size = New System.Drawing.Size(80, 20)
        Me.Label28.Text = "day(s)"
        Me.PanelDaily.Controls.Add(Me.Label28)
        Me.RadioEveryWorkDays.Name = "RadioEveryWorkDays"
        Me.RadioEveryWorkDays.Location = New System.Drawing.Point(5, 35)
        Me.RadioEveryWorkDays.Size = New System.Drawing.Size(200, 22)
        Me.RadioEveryWorkDays.Text = "Every work day"
        Me.PanelDaily.Controls.Add(Me.RadioEveryWorkDays)
        Me.PanelWeekly.Name = "PanelWeekly"
        Me.PanelWeekly.Location = New System.Drawing.Point(130, 20)
        Me.PanelWeekly.Size = New System.Drawing.Size(580, 270)
        Me.PanelWeekly.Visible = False
        Me.GroupPattern.Controls.Add(Me.PanelWeekly)
        Me.Label26.Name = "Label26"
        Me.Label26.Location = New System.Drawing.Point(5, 8)
        Me.Label26.Size = New System.Drawing.Size(80, 20)
        Me.Label26.Text = "Every"
        Me.PanelWeekly.Controls.Add(Me.Label26)
        Me.txtEveryWeeks.Name = "txtEveryWeeks"
        Me.txtEveryWeeks.Location = New System.Drawing.Point(90, 5)
        Me.txtEveryWeeks.Size = New System.Drawing.Size(50, 21)
        Me.txtEveryWeeks.Text = "1"
        Me.PanelWeekly.Controls.Add(Me.txtEveryWeeks)
        Me.Label27.Name = "Label27"
        Me.Label27.Location = New System.Drawing.Point(145, 8)
        Me.Label27.Size = New System.Drawing.Size(120, 20)
        Me.Label27.Text = "week(s) on"
        Me.PanelWeekly.Controls.Add(Me.Label27)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Location = New System.Drawing.Point(5, 40)
        Me.chkSunday.Size = New System.Drawing.Size(105, 22)
        Me.chkSunday.Text = "Sunday"
        Me.PanelWeekly.Controls.Add(Me.chkSunday)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Location = New System.Drawing.Point(115, 40)
        Me.chkMonday.Size = New System.Drawing.Size(105, 22)
        Me.chkMonday.Text = "Monday"
        Me.PanelWeekly.Controls.Add(Me.chkMonday)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Location = New System.Drawing.Point(225, 40)
        Me.chkTuesday.Size = New System.Drawing.Size(105, 22)
        Me.chkTuesday.Text = "Tuesday"
        Me.PanelWeekly.Controls.Add(Me.chkTuesday)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Location = New System.Drawing.Point(335, 40)
        Me.chkWednesday.Size = New System.Drawing.Size(105, 22)
        Me.chkWednesday.Text = "Wednesday"
        Me.PanelWeekly.Controls.Add(Me.chkWednesday)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.Location = New System.Drawing.Point(5, 68)
        Me.chkThursday.Size = New System.Drawing.Size(105, 22)
        Me.chkThursday.Text = "Thursday"
        Me.PanelWeekly.Controls.Add(Me.chkThursday)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Location = New System.Drawing.Point(115, 68)
        Me.chkFriday.Size = New System.Drawing.Size(105, 22)
        Me.chkFriday.Text = "Friday"
        Me.PanelWeekly.Controls.Add(Me.chkFriday)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Location = New System.Drawing.Point(225, 68)
        Me.chkSaturday.Size = New System.Drawing.Size(105, 22)
        Me.chkSaturday.Text = "Saturday"
        Me.PanelWeekly.Controls.Add(Me.chkSaturday)
        Me.PanelMonthly.Name = "PanelMonthly"
        Me.PanelMonthly.Location = New System.Drawing.Point(130, 20)
        Me.PanelMonthly.Size = New System.Drawing.Size(580, 270)
        Me.PanelMonthly.Visible = False
        Me.GroupPattern.Controls.Add(Me.PanelMonthly)
        Me.RadioDayOfMonth.Name = "RadioDayOfMonth"
        Me.RadioDayOfMonth.Location = New System.Drawing.Point(5, 5)
        Me.RadioDayOfMonth.Size = New System.Drawing.Size(90, 22)
        Me.RadioDayOfMonth.Text = "Day"
        Me.RadioDayOfMonth.Checked = True
        Me.PanelMonthly.Controls.Add(Me.RadioDayOfMonth)
        Me.ComboDayOfMonth.Name = "ComboDayOfMonth"
        Me.ComboDayOfMonth.Location = New System.Drawing.Point(100, 5)
        Me.ComboDayOfMonth.Size = New System.Drawing.Size(60, 21)
        Me.ComboDayOfMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PanelMonthly.Controls.Add(Me.ComboDayOfMonth)
        Me.Label25.Name = "Label25"
        Me.Label25.Location = New System.Drawing.Point(165, 8)
        Me.Label25.Size = New System.Drawing.Size(150, 20)
        Me.Label25.Text = "of every month"
        Me.PanelMonthly.Controls.Add(Me.Label25)
        Me.RadioDayOfWeek.Name = "RadioDayOfWeek"
        Me.RadioDayOfWeek.Location = New System.Drawing.Point(5, 35)
        Me.RadioDayOfWeek.Size = New System.Drawing.Size(90, 22)
        Me.RadioDayOfWeek.Text = "The"
        Me.PanelMonthly.Controls.Add(Me.RadioDayOfWeek)
        Me.ComboDaySeq.Name = "ComboDaySeq"
        Me.ComboDaySeq.Location = New System.Drawing.Point(100, 35)
        Me.ComboDaySeq.Size = New System.Drawing.Size(90, 21)
        Me.ComboDaySeq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PanelMonthly.Controls.Add(Me.ComboDaySeq)
        Me.ComboDay.Name = "ComboDay"
        Me.ComboDay.Location = New System.Drawing.Point(195, 35)
        Me.ComboDay.Size = New System.Drawing.Size(110, 21)
        Me.ComboDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PanelMonthly.Controls.Add(Me.ComboDay)
        Me.RadioDayOfTrip.Name = "RadioDayOfTrip"
        Me.RadioDayOfTrip.Location = New System.Drawing.Point(5, 65)
        Me.RadioDayOfTrip.Size = New System.Drawing.Size(90, 22)
        Me.RadioDayOfTrip.Text = "Trip day"
        Me.PanelMonthly.Controls.Add(Me.RadioDayOfTrip)
        Me.ComboDayOfTrip.Name = "ComboDayOfTrip"
        Me.ComboDayOfTrip.Location = New System.Drawing.Point(100, 65)
        Me.ComboDayOfTrip.Size = New System.Drawing.Size(60, 21)
        Me.ComboDayOfTrip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PanelMonthly.Controls.Add(Me.ComboDayOfTrip)
        Me.Label34.Name = "Label34"
        Me.Label34.Location = New System.Drawing.Point(165, 68)
        Me.Label34.Size = New System.Drawing.Size(150, 20)
        Me.Label34.Text = "of the trip"
        Me.PanelMonthly.Controls.Add(Me.Label34)
        Me.Label35.Name = "Label35"
        Me.Label35.Location = New System.Drawing.Point(10, 15)
        Me.Label35.Size = New System.Drawing.Size(110, 20)
        Me.Label35.Text = "Price List"
        Me.TabPromotion.Controls.Add(Me.Label35)
        Me.cmbPriceList.Name = "cmbPriceList"
        Me.cmbPriceList.Location = New System.Drawing.Point(125, 12)
        Me.cmbPriceList.Size = New System.Drawing.Size(250, 21)
        Me.cmbPriceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabPromotion.Controls.Add(Me.cmbPriceList)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Location = New System.Drawing.Point(385, 12)
        Me.chkDefault.Size = New System.Drawing.Size(100, 22)
        Me.chkDefault.Text = "Default"
        Me.TabPromotion.Controls.Add(Me.chkDefault)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Location = New System.Drawing.Point(5, 45)
        Me.TabControl2.Size = New System.Drawing.Size(730, 390)
        Me.TabPromotion.Controls.Add(Me.TabControl2)
        Me.tabDiscountPromotion.Name = "tabDiscountPromotion"
        Me.tabDiscountPromotion.Text = "Discount"
        Me.tabDiscountPromotion.UseVisualStyleBackColor = True
        Me.TabControl2.TabPages.Add(Me.tabDiscountPromotion)
        Me.tabFreePromotion.Name = "tabFreePromotion"
        Me.tabFreePromotion.Text = "Free"
        Me.tabFreePromotion.UseVisualStyleBackColor = True
        Me.TabControl2.TabPages.Add(Me.tabFreePromotion)
        Me.tabDirectShipPromotion.Name = "tabDirectShipPromotion"
        Me.tabDirectShipPromotion.Text = "Direct Ship"
        Me.tabDirectShipPromotion.UseVisualStyleBackColor = True
        Me.TabControl2.TabPages.Add(Me.tabDirectShipPromotion)
        Me.Label22.Name = "Label22"
        Me.Label22.Location = New System.Drawing.Point(10, 10)
        Me.Label22.Size = New System.Drawing.Size(300, 20)
        Me.Label22.Text = "Discount by item"
        Me.tabDiscountPromotion.Controls.Add(Me.Label22)
        Me.txtPromotion1.Name = "txtPromotion1"
        Me.txtPromotion1.Location = New System.Drawing.Point(10, 34)
        Me.txtPromotion1.Size = New System.Drawing.Size(100, 21)
        Me.tabDiscountPromotion.Controls.Add(Me.txtPromotion1)
        Me.btnLookupProm1.Name = "btnLookupProm1"
        Me.btnLookupProm1.Location = New System.Drawing.Point(113, 33)
        Me.btnLookupProm1.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupProm1.Text = "..."
        Me.tabDiscountPromotion.Controls.Add(Me.btnLookupProm1)
        Me.lbProm1Desc.Name = "lbProm1Desc"
        Me.lbProm1Desc.Location = New System.Drawing.Point(142, 37)
        Me.lbProm1Desc.Size = New System.Drawing.Size(250, 20)
        Me.lbProm1Desc.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbProm1Desc)
        Me.lbProm1Date.Name = "lbProm1Date"
        Me.lbProm1Date.Location = New System.Drawing.Point(395, 37)
        Me.lbProm1Date.Size = New System.Drawing.Size(180, 20)
        Me.lbProm1Date.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbProm1Date)
        Me.chkPromItem1Alway.Name = "chkPromItem1Alway"
        Me.chkPromItem1Alway.Location = New System.Drawing.Point(580, 34)
        Me.chkPromItem1Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkPromItem1Alway.Text = "Always"
        Me.chkPromItem1Alway.Enabled = False
        Me.tabDiscountPromotion.Controls.Add(Me.chkPromItem1Alway)
        Me.txtPromotion2.Name = "txtPromotion2"
        Me.txtPromotion2.Location = New System.Drawing.Point(10, 62)
        Me.txtPromotion2.Size = New System.Drawing.Size(100, 21)
        Me.tabDiscountPromotion.Controls.Add(Me.txtPromotion2)
        Me.btnLookupProm2.Name = "btnLookupProm2"
        Me.btnLookupProm2.Location = New System.Drawing.Point(113, 61)
        Me.btnLookupProm2.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupProm2.Text = "..."
        Me.tabDiscountPromotion.Controls.Add(Me.btnLookupProm2)
        Me.lbProm2Desc.Name = "lbProm2Desc"
        Me.lbProm2Desc.Location = New System.Drawing.Point(142, 65)
        Me.lbProm2Desc.Size = New System.Drawing.Size(250, 20)
        Me.lbProm2Desc.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbProm2Desc)
        Me.lbProm2Date.Name = "lbProm2Date"
        Me.lbProm2Date.Location = New System.Drawing.Point(395, 65)
        Me.lbProm2Date.Size = New System.Drawing.Size(180, 20)
        Me.lbProm2Date.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbProm2Date)
        Me.chkPromItem2Alway.Name = "chkPromItem2Alway"
        Me.chkPromItem2Alway.Location = New System.Drawing.Point(580, 62)
        Me.chkPromItem2Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkPromItem2Alway.Text = "Always"
        Me.chkPromItem2Alway.Enabled = False
        Me.tabDiscountPromotion.Controls.Add(Me.chkPromItem2Alway)
        Me.txtPromotion3.Name = "txtPromotion3"
        Me.txtPromotion3.Location = New System.Drawing.Point(10, 90)
        Me.txtPromotion3.Size = New System.Drawing.Size(100, 21)
        Me.tabDiscountPromotion.Controls.Add(Me.txtPromotion3)
        Me.btnLookupProm3.Name = "btnLookupProm3"
        Me.btnLookupProm3.Location = New System.Drawing.Point(113, 89)
        Me.btnLookupProm3.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupProm3.Text = "..."
        Me.tabDiscountPromotion.Controls.Add(Me.btnLookupProm3)
        Me.lbProm3Desc.Name = "lbProm3Desc"
        Me.lbProm3Desc.Location = New System.Drawing.Point(142, 93)
        Me.lbProm3Desc.Size = New System.Drawing.Size(250, 20)
        Me.lbProm3Desc.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbProm3Desc)
        Me.lbProm3Date.Name = "lbProm3Date"
        Me.lbProm3Date.Location = New System.Drawing.Point(395, 93)
        Me.lbProm3Date.Size = New System.Drawing.Size(180, 20)
        Me.lbProm3Date.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbProm3Date)
        Me.chkPromItem3Alway.Name = "chkPromItem3Alway"
        Me.chkPromItem3Alway.Location = New System.Drawing.Point(580, 90)
        Me.chkPromItem3Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkPromItem3Alway.Text = "Always"
        Me.chkPromItem3Alway.Enabled = False
        Me.tabDiscountPromotion.Controls.Add(Me.chkPromItem3Alway)
        Me.Label32.Name = "Label32"
        Me.Label32.Location = New System.Drawing.Point(10, 128)
        Me.Label32.Size = New System.Drawing.Size(300, 20)
        Me.Label32.Text = "Discount by group"
        Me.tabDiscountPromotion.Controls.Add(Me.Label32)
        Me.txtGroupProm1.Name = "txtGroupProm1"
        Me.txtGroupProm1.Location = New System.Drawing.Point(10, 152)
        Me.txtGroupProm1.Size = New System.Drawing.Size(100, 21)
        Me.tabDiscountPromotion.Controls.Add(Me.txtGroupProm1)
        Me.btnLookupGroupProm1.Name = "btnLookupGroupProm1"
        Me.btnLookupGroupProm1.Location = New System.Drawing.Point(113, 151)
        Me.btnLookupGroupProm1.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupGroupProm1.Text = "..."
        Me.tabDiscountPromotion.Controls.Add(Me.btnLookupGroupProm1)
        Me.lbGroupPromDesc1.Name = "lbGroupPromDesc1"
        Me.lbGroupPromDesc1.Location = New System.Drawing.Point(142, 155)
        Me.lbGroupPromDesc1.Size = New System.Drawing.Size(250, 20)
        Me.lbGroupPromDesc1.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbGroupPromDesc1)
        Me.lbGroupProm1Date.Name = "lbGroupProm1Date"
        Me.lbGroupProm1Date.Location = New System.Drawing.Point(395, 155)
        Me.lbGroupProm1Date.Size = New System.Drawing.Size(180, 20)
        Me.lbGroupProm1Date.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbGroupProm1Date)
        Me.chkPromGroup1Alway.Name = "chkPromGroup1Alway"
        Me.chkPromGroup1Alway.Location = New System.Drawing.Point(580, 152)
        Me.chkPromGroup1Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkPromGroup1Alway.Text = "Always"
        Me.chkPromGroup1Alway.Enabled = False
        Me.tabDiscountPromotion.Controls.Add(Me.chkPromGroup1Alway)
        Me.txtGroupProm2.Name = "txtGroupProm2"
        Me.txtGroupProm2.Location = New System.Drawing.Point(10, 180)
        Me.txtGroupProm2.Size = New System.Drawing.Size(100, 21)
        Me.tabDiscountPromotion.Controls.Add(Me.txtGroupProm2)
        Me.btnLookupGroupProm2.Name = "btnLookupGroupProm2"
        Me.btnLookupGroupProm2.Location = New System.Drawing.Point(113, 179)
        Me.btnLookupGroupProm2.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupGroupProm2.Text = "..."
        Me.tabDiscountPromotion.Controls.Add(Me.btnLookupGroupProm2)
        Me.lbGroupPromDesc2.Name = "lbGroupPromDesc2"
        Me.lbGroupPromDesc2.Location = New System.Drawing.Point(142, 183)
        Me.lbGroupPromDesc2.Size = New System.Drawing.Size(250, 20)
        Me.lbGroupPromDesc2.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbGroupPromDesc2)
        Me.lbGroupProm2Date.Name = "lbGroupProm2Date"
        Me.lbGroupProm2Date.Location = New System.Drawing.Point(395, 183)
        Me.lbGroupProm2Date.Size = New System.Drawing.Size(180, 20)
        Me.lbGroupProm2Date.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbGroupProm2Date)
        Me.chkPromGroup2Alway.Name = "chkPromGroup2Alway"
        Me.chkPromGroup2Alway.Location = New System.Drawing.Point(580, 180)
        Me.chkPromGroup2Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkPromGroup2Alway.Text = "Always"
        Me.chkPromGroup2Alway.Enabled = False
        Me.tabDiscountPromotion.Controls.Add(Me.chkPromGroup2Alway)
        Me.txtGroupProm3.Name = "txtGroupProm3"
        Me.txtGroupProm3.Location = New System.Drawing.Point(10, 208)
        Me.txtGroupProm3.Size = New System.Drawing.Size(100, 21)
        Me.tabDiscountPromotion.Controls.Add(Me.txtGroupProm3)
        Me.btnLookupGroupProm3.Name = "btnLookupGroupProm3"
        Me.btnLookupGroupProm3.Location = New System.Drawing.Point(113, 207)
        Me.btnLookupGroupProm3.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupGroupProm3.Text = "..."
        Me.tabDiscountPromotion.Controls.Add(Me.btnLookupGroupProm3)
        Me.lbGroupPromDesc3.Name = "lbGroupPromDesc3"
        Me.lbGroupPromDesc3.Location = New System.Drawing.Point(142, 211)
        Me.lbGroupPromDesc3.Size = New System.Drawing.Size(250, 20)
        Me.lbGroupPromDesc3.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbGroupPromDesc3)
        Me.lbGroupProm3Date.Name = "lbGroupProm3Date"
        Me.lbGroupProm3Date.Location = New System.Drawing.Point(395, 211)
        Me.lbGroupProm3Date.Size = New System.Drawing.Size(180, 20)
        Me.lbGroupProm3Date.Text = ""
        Me.tabDiscountPromotion.Controls.Add(Me.lbGroupProm3Date)
        Me.chkPromGroup3Alway.Name = "chkPromGroup3Alway"
        Me.chkPromGroup3Alway.Location = New System.Drawing.Point(580, 208)
        Me.chkPromGroup3Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkPromGroup3Alway.Text = "Always"
        Me.chkPromGroup3Alway.Enabled = False
        Me.tabDiscountPromotion.Controls.Add(Me.chkPromGroup3Alway)
        Me.Label45.Name = "Label45"
        Me.Label45.Location = New System.Drawing.Point(10, 10)
        Me.Label45.Size = New System.Drawing.Size(300, 20)
        Me.Label45.Text = "Free by item"
        Me.tabFreePromotion.Controls.Add(Me.Label45)
        Me.txtFreePromByItemNo1.Name = "txtFreePromByItemNo1"
        Me.txtFreePromByItemNo1.Location = New System.Drawing.Point(10, 34)
        Me.txtFreePromByItemNo1.Size = New System.Drawing.Size(100, 21)
        Me.tabFreePromotion.Controls.Add(Me.txtFreePromByItemNo1)
        Me.btnLookupFreePromByItem1.Name = "btnLookupFreePromByItem1"
        Me.btnLookupFreePromByItem1.Location = New System.Drawing.Point(113, 33)
        Me.btnLookupFreePromByItem1.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupFreePromByItem1.Text = "..."
        Me.tabFreePromotion.Controls.Add(Me.btnLookupFreePromByItem1)
        Me.lbFreePromByItemDesc1.Name = "lbFreePromByItemDesc1"
        Me.lbFreePromByItemDesc1.Location = New System.Drawing.Point(142, 37)
        Me.lbFreePromByItemDesc1.Size = New System.Drawing.Size(250, 20)
        Me.lbFreePromByItemDesc1.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lbFreePromByItemDesc1)
        Me.lblFreePromByItemDate1.Name = "lblFreePromByItemDate1"
        Me.lblFreePromByItemDate1.Location = New System.Drawing.Point(395, 37)
        Me.lblFreePromByItemDate1.Size = New System.Drawing.Size(180, 20)
        Me.lblFreePromByItemDate1.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lblFreePromByItemDate1)
        Me.chkFreeItem1Alway.Name = "chkFreeItem1Alway"
        Me.chkFreeItem1Alway.Location = New System.Drawing.Point(580, 34)
        Me.chkFreeItem1Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkFreeItem1Alway.Text = "Always"
        Me.chkFreeItem1Alway.Enabled = False
        Me.tabFreePromotion.Controls.Add(Me.chkFreeItem1Alway)
        Me.txtFreePromByItemNo2.Name = "txtFreePromByItemNo2"
        Me.txtFreePromByItemNo2.Location = New System.Drawing.Point(10, 62)
        Me.txtFreePromByItemNo2.Size = New System.Drawing.Size(100, 21)
        Me.tabFreePromotion.Controls.Add(Me.txtFreePromByItemNo2)
        Me.btnLookupFreePromByItem2.Name = "btnLookupFreePromByItem2"
        Me.btnLookupFreePromByItem2.Location = New System.Drawing.Point(113, 61)
        Me.btnLookupFreePromByItem2.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupFreePromByItem2.Text = "..."
        Me.tabFreePromotion.Controls.Add(Me.btnLookupFreePromByItem2)
        Me.lbFreePromByItemDesc2.Name = "lbFreePromByItemDesc2"
        Me.lbFreePromByItemDesc2.Location = New System.Drawing.Point(142, 65)
        Me.lbFreePromByItemDesc2.Size = New System.Drawing.Size(250, 20)
        Me.lbFreePromByItemDesc2.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lbFreePromByItemDesc2)
        Me.lblFreePromByItemDate2.Name = "lblFreePromByItemDate2"
        Me.lblFreePromByItemDate2.Location = New System.Drawing.Point(395, 65)
        Me.lblFreePromByItemDate2.Size = New System.Drawing.Size(180, 20)
        Me.lblFreePromByItemDate2.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lblFreePromByItemDate2)
        Me.chkFreeItem2Alway.Name = "chkFreeItem2Alway"
        Me.chkFreeItem2Alway.Location = New System.Drawing.Point(580, 62)
        Me.chkFreeItem2Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkFreeItem2Alway.Text = "Always"
        Me.chkFreeItem2Alway.Enabled = False
        Me.tabFreePromotion.Controls.Add(Me.chkFreeItem2Alway)
        Me.txtFreePromByItemNo3.Name = "txtFreePromByItemNo3"
        Me.txtFreePromByItemNo3.Location = New System.Drawing.Point(10, 90)
        Me.txtFreePromByItemNo3.Size = New System.Drawing.Size(100, 21)
        Me.tabFreePromotion.Controls.Add(Me.txtFreePromByItemNo3)
        Me.btnLookupFreePromByItem3.Name = "btnLookupFreePromByItem3"
        Me.btnLookupFreePromByItem3.Location = New System.Drawing.Point(113, 89)
        Me.btnLookupFreePromByItem3.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupFreePromByItem3.Text = "..."
        Me.tabFreePromotion.Controls.Add(Me.btnLookupFreePromByItem3)
        Me.lbFreePromByItemDesc3.Name = "lbFreePromByItemDesc3"
        Me.lbFreePromByItemDesc3.Location = New System.Drawing.Point(142, 93)
        Me.lbFreePromByItemDesc3.Size = New System.Drawing.Size(250, 20)
        Me.lbFreePromByItemDesc3.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lbFreePromByItemDesc3)
        Me.lblFreePromByItemDate3.Name = "lblFreePromByItemDate3"
        Me.lblFreePromByItemDate3.Location = New System.Drawing.Point(395, 93)
        Me.lblFreePromByItemDate3.Size = New System.Drawing.Size(180, 20)
        Me.lblFreePromByItemDate3.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lblFreePromByItemDate3)
        Me.chkFreeItem3Alway.Name = "chkFreeItem3Alway"
        Me.chkFreeItem3Alway.Location = New System.Drawing.Point(580, 90)
        Me.chkFreeItem3Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkFreeItem3Alway.Text = "Always"
        Me.chkFreeItem3Alway.Enabled = False
        Me.tabFreePromotion.Controls.Add(Me.chkFreeItem3Alway)
        Me.Label42.Name = "Label42"
        Me.Label42.Location = New System.Drawing.Point(10, 128)
        Me.Label42.Size = New System.Drawing.Size(300, 20)
        Me.Label42.Text = "Free by group"
        Me.tabFreePromotion.Controls.Add(Me.Label42)
        Me.txtFreePromByGroupNo1.Name = "txtFreePromByGroupNo1"
        Me.txtFreePromByGroupNo1.Location = New System.Drawing.Point(10, 152)
        Me.txtFreePromByGroupNo1.Size = New System.Drawing.Size(100, 21)
        Me.tabFreePromotion.Controls.Add(Me.txtFreePromByGroupNo1)
        Me.btnLookupFreePromByGroup1.Name = "btnLookupFreePromByGroup1"
        Me.btnLookupFreePromByGroup1.Location = New System.Drawing.Point(113, 151)
        Me.btnLookupFreePromByGroup1.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupFreePromByGroup1.Text = "..."
        Me.tabFreePromotion.Controls.Add(Me.btnLookupFreePromByGroup1)
        Me.lbFreePromByGroupDesc1.Name = "lbFreePromByGroupDesc1"
        Me.lbFreePromByGroupDesc1.Location = New System.Drawing.Point(142, 155)
        Me.lbFreePromByGroupDesc1.Size = New System.Drawing.Size(250, 20)
        Me.lbFreePromByGroupDesc1.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lbFreePromByGroupDesc1)
        Me.lblFreePromByGroupDate1.Name = "lblFreePromByGroupDate1"
        Me.lblFreePromByGroupDate1.Location = New System.Drawing.Point(395, 155)
        Me.lblFreePromByGroupDate1.Size = New System.Drawing.Size(180, 20)
        Me.lblFreePromByGroupDate1.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lblFreePromByGroupDate1)
        Me.chkFreeGroup1Alway.Name = "chkFreeGroup1Alway"
        Me.chkFreeGroup1Alway.Location = New System.Drawing.Point(580, 152)
        Me.chkFreeGroup1Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkFreeGroup1Alway.Text = "Always"
        Me.chkFreeGroup1Alway.Enabled = False
        Me.tabFreePromotion.Controls.Add(Me.chkFreeGroup1Alway)
        Me.txtFreePromByGroupNo2.Name = "txtFreePromByGroupNo2"
        Me.txtFreePromByGroupNo2.Location = New System.Drawing.Point(10, 180)
        Me.txtFreePromByGroupNo2.Size = New System.Drawing.Size(100, 21)
        Me.tabFreePromotion.Controls.Add(Me.txtFreePromByGroupNo2)
        Me.btnLookupFreePromByGroup2.Name = "btnLookupFreePromByGroup2"
        Me.btnLookupFreePromByGroup2.Location = New System.Drawing.Point(113, 179)
        Me.btnLookupFreePromByGroup2.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupFreePromByGroup2.Text = "..."
        Me.tabFreePromotion.Controls.Add(Me.btnLookupFreePromByGroup2)
        Me.lbFreePromByGroupDesc2.Name = "lbFreePromByGroupDesc2"
        Me.lbFreePromByGroupDesc2.Location = New System.Drawing.Point(142, 183)
        Me.lbFreePromByGroupDesc2.Size = New System.Drawing.Size(250, 20)
        Me.lbFreePromByGroupDesc2.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lbFreePromByGroupDesc2)
        Me.lblFreePromByGroupDate2.Name = "lblFreePromByGroupDate2"
        Me.lblFreePromByGroupDate2.Location = New System.Drawing.Point(395, 183)
        Me.lblFreePromByGroupDate2.Size = New System.Drawing.Size(180, 20)
        Me.lblFreePromByGroupDate2.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lblFreePromByGroupDate2)
        Me.chkFreeGroup2Alway.Name = "chkFreeGroup2Alway"
        Me.chkFreeGroup2Alway.Location = New System.Drawing.Point(580, 180)
        Me.chkFreeGroup2Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkFreeGroup2Alway.Text = "Always"
        Me.chkFreeGroup2Alway.Enabled = False
        Me.tabFreePromotion.Controls.Add(Me.chkFreeGroup2Alway)
        Me.txtFreePromByGroupNo3.Name = "txtFreePromByGroupNo3"
        Me.txtFreePromByGroupNo3.Location = New System.Drawing.Point(10, 208)
        Me.txtFreePromByGroupNo3.Size = New System.Drawing.Size(100, 21)
        Me.tabFreePromotion.Controls.Add(Me.txtFreePromByGroupNo3)
        Me.btnLookupFreePromByGroup3.Name = "btnLookupFreePromByGroup3"
        Me.btnLookupFreePromByGroup3.Location = New System.Drawing.Point(113, 207)
        Me.btnLookupFreePromByGroup3.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupFreePromByGroup3.Text = "..."
        Me.tabFreePromotion.Controls.Add(Me.btnLookupFreePromByGroup3)
        Me.lbFreePromByGroupDesc3.Name = "lbFreePromByGroupDesc3"
        Me.lbFreePromByGroupDesc3.Location = New System.Drawing.Point(142, 211)
        Me.lbFreePromByGroupDesc3.Size = New System.Drawing.Size(250, 20)
        Me.lbFreePromByGroupDesc3.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lbFreePromByGroupDesc3)
        Me.lblFreePromByGroupDate3.Name = "lblFreePromByGroupDate3"
        Me.lblFreePromByGroupDate3.Location = New System.Drawing.Point(395, 211)
        Me.lblFreePromByGroupDate3.Size = New System.Drawing.Size(180, 20)
        Me.lblFreePromByGroupDate3.Text = ""
        Me.tabFreePromotion.Controls.Add(Me.lblFreePromByGroupDate3)
        Me.chkFreeGroup3Alway.Name = "chkFreeGroup3Alway"
        Me.chkFreeGroup3Alway.Location = New System.Drawing.Point(580, 208)
        Me.chkFreeGroup3Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkFreeGroup3Alway.Text = "Always"
        Me.chkFreeGroup3Alway.Enabled = False
        Me.tabFreePromotion.Controls.Add(Me.chkFreeGroup3Alway)
        Me.Label52.Name = "Label52"
        Me.Label52.Location = New System.Drawing.Point(10, 10)
        Me.Label52.Size = New System.Drawing.Size(300, 20)
        Me.Label52.Text = "Direct ship by item"
        Me.tabDirectShipPromotion.Controls.Add(Me.Label52)
        Me.txtDirectShipPromByItemNo1.Name = "txtDirectShipPromByItemNo1"
        Me.txtDirectShipPromByItemNo1.Location = New System.Drawing.Point(10, 34)
        Me.txtDirectShipPromByItemNo1.Size = New System.Drawing.Size(100, 21)
        Me.tabDirectShipPromotion.Controls.Add(Me.txtDirectShipPromByItemNo1)
        Me.btnLookupDirectShipPromByItem1.Name = "btnLookupDirectShipPromByItem1"
        Me.btnLookupDirectShipPromByItem1.Location = New System.Drawing.Point(113, 33)
        Me.btnLookupDirectShipPromByItem1.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupDirectShipPromByItem1.Text = "..."
        Me.tabDirectShipPromotion.Controls.Add(Me.btnLookupDirectShipPromByItem1)
        Me.lbDirectShipPromByItemDesc1.Name = "lbDirectShipPromByItemDesc1"
        Me.lbDirectShipPromByItemDesc1.Location = New System.Drawing.Point(142, 37)
        Me.lbDirectShipPromByItemDesc1.Size = New System.Drawing.Size(250, 20)
        Me.lbDirectShipPromByItemDesc1.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByItemDesc1)
        Me.lbDirectShipPromByItemDate1.Name = "lbDirectShipPromByItemDate1"
        Me.lbDirectShipPromByItemDate1.Location = New System.Drawing.Point(395, 37)
        Me.lbDirectShipPromByItemDate1.Size = New System.Drawing.Size(180, 20)
        Me.lbDirectShipPromByItemDate1.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByItemDate1)
        Me.chkDSI1Alway.Name = "chkDSI1Alway"
        Me.chkDSI1Alway.Location = New System.Drawing.Point(580, 34)
        Me.chkDSI1Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkDSI1Alway.Text = "Always"
        Me.chkDSI1Alway.Enabled = False
        Me.tabDirectShipPromotion.Controls.Add(Me.chkDSI1Alway)
        Me.txtDirectShipPromByItemNo2.Name = "txtDirectShipPromByItemNo2"
        Me.txtDirectShipPromByItemNo2.Location = New System.Drawing.Point(10, 62)
        Me.txtDirectShipPromByItemNo2.Size = New System.Drawing.Size(100, 21)
        Me.tabDirectShipPromotion.Controls.Add(Me.txtDirectShipPromByItemNo2)
        Me.btnLookupDirectShipPromByItem2.Name = "btnLookupDirectShipPromByItem2"
        Me.btnLookupDirectShipPromByItem2.Location = New System.Drawing.Point(113, 61)
        Me.btnLookupDirectShipPromByItem2.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupDirectShipPromByItem2.Text = "..."
        Me.tabDirectShipPromotion.Controls.Add(Me.btnLookupDirectShipPromByItem2)
        Me.lbDirectShipPromByItemDesc2.Name = "lbDirectShipPromByItemDesc2"
        Me.lbDirectShipPromByItemDesc2.Location = New System.Drawing.Point(142, 65)
        Me.lbDirectShipPromByItemDesc2.Size = New System.Drawing.Size(250, 20)
        Me.lbDirectShipPromByItemDesc2.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByItemDesc2)
        Me.lbDirectShipPromByItemDate2.Name = "lbDirectShipPromByItemDate2"
        Me.lbDirectShipPromByItemDate2.Location = New System.Drawing.Point(395, 65)
        Me.lbDirectShipPromByItemDate2.Size = New System.Drawing.Size(180, 20)
        Me.lbDirectShipPromByItemDate2.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByItemDate2)
        Me.chkDSI2Alway.Name = "chkDSI2Alway"
        Me.chkDSI2Alway.Location = New System.Drawing.Point(580, 62)
        Me.chkDSI2Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkDSI2Alway.Text = "Always"
        Me.chkDSI2Alway.Enabled = False
        Me.tabDirectShipPromotion.Controls.Add(Me.chkDSI2Alway)
        Me.txtDirectShipPromByItemNo3.Name = "txtDirectShipPromByItemNo3"
        Me.txtDirectShipPromByItemNo3.Location = New System.Drawing.Point(10, 90)
        Me.txtDirectShipPromByItemNo3.Size = New System.Drawing.Size(100, 21)
        Me.tabDirectShipPromotion.Controls.Add(Me.txtDirectShipPromByItemNo3)
        Me.btnLookupDirectShipPromByItem3.Name = "btnLookupDirectShipPromByItem3"
        Me.btnLookupDirectShipPromByItem3.Location = New System.Drawing.Point(113, 89)
        Me.btnLookupDirectShipPromByItem3.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupDirectShipPromByItem3.Text = "..."
        Me.tabDirectShipPromotion.Controls.Add(Me.btnLookupDirectShipPromByItem3)
        Me.lbDirectShipPromByItemDesc3.Name = "lbDirectShipPromByItemDesc3"
        Me.lbDirectShipPromByItemDesc3.Location = New System.Drawing.Point(142, 93)
        Me.lbDirectShipPromByItemDesc3.Size = New System.Drawing.Size(250, 20)
        Me.lbDirectShipPromByItemDesc3.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByItemDesc3)
        Me.lbDirectShipPromByItemDate3.Name = "lbDirectShipPromByItemDate3"
        Me.lbDirectShipPromByItemDate3.Location = New System.Drawing.Point(395, 93)
        Me.lbDirectShipPromByItemDate3.Size = New System.Drawing.Size(180, 20)
        Me.lbDirectShipPromByItemDate3.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByItemDate3)
        Me.chkDSI3Alway.Name = "chkDSI3Alway"
        Me.chkDSI3Alway.Location = New System.Drawing.Point(580, 90)
        Me.chkDSI3Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkDSI3Alway.Text = "Always"
        Me.chkDSI3Alway.Enabled = False
        Me.tabDirectShipPromotion.Controls.Add(Me.chkDSI3Alway)
        Me.Label48.Name = "Label48"
        Me.Label48.Location = New System.Drawing.Point(10, 128)
        Me.Label48.Size = New System.Drawing.Size(300, 20)
        Me.Label48.Text = "Direct ship by group"
        Me.tabDirectShipPromotion.Controls.Add(Me.Label48)
        Me.txtDirectShipPromByGroupNo1.Name = "txtDirectShipPromByGroupNo1"
        Me.txtDirectShipPromByGroupNo1.Location = New System.Drawing.Point(10, 152)
        Me.txtDirectShipPromByGroupNo1.Size = New System.Drawing.Size(100, 21)
        Me.tabDirectShipPromotion.Controls.Add(Me.txtDirectShipPromByGroupNo1)
        Me.btnLookupDirectShipPromByGroup1.Name = "btnLookupDirectShipPromByGroup1"
        Me.btnLookupDirectShipPromByGroup1.Location = New System.Drawing.Point(113, 151)
        Me.btnLookupDirectShipPromByGroup1.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupDirectShipPromByGroup1.Text = "..."
        Me.tabDirectShipPromotion.Controls.Add(Me.btnLookupDirectShipPromByGroup1)
        Me.lbDirectShipPromByGroupDesc1.Name = "lbDirectShipPromByGroupDesc1"
        Me.lbDirectShipPromByGroupDesc1.Location = New System.Drawing.Point(142, 155)
        Me.lbDirectShipPromByGroupDesc1.Size = New System.Drawing.Size(250, 20)
        Me.lbDirectShipPromByGroupDesc1.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByGroupDesc1)
        Me.lbDirectShipPromByGroupDate1.Name = "lbDirectShipPromByGroupDate1"
        Me.lbDirectShipPromByGroupDate1.Location = New System.Drawing.Point(395, 155)
        Me.lbDirectShipPromByGroupDate1.Size = New System.Drawing.Size(180, 20)
        Me.lbDirectShipPromByGroupDate1.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByGroupDate1)
        Me.chkDSG1Alway.Name = "chkDSG1Alway"
        Me.chkDSG1Alway.Location = New System.Drawing.Point(580, 152)
        Me.chkDSG1Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkDSG1Alway.Text = "Always"
        Me.chkDSG1Alway.Enabled = False
        Me.tabDirectShipPromotion.Controls.Add(Me.chkDSG1Alway)
        Me.txtDirectShipPromByGroupNo2.Name = "txtDirectShipPromByGroupNo2"
        Me.txtDirectShipPromByGroupNo2.Location = New System.Drawing.Point(10, 180)
        Me.txtDirectShipPromByGroupNo2.Size = New System.Drawing.Size(100, 21)
        Me.tabDirectShipPromotion.Controls.Add(Me.txtDirectShipPromByGroupNo2)
        Me.btnLookupDirectShipPromByGroup2.Name = "btnLookupDirectShipPromByGroup2"
        Me.btnLookupDirectShipPromByGroup2.Location = New System.Drawing.Point(113, 179)
        Me.btnLookupDirectShipPromByGroup2.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupDirectShipPromByGroup2.Text = "..."
        Me.tabDirectShipPromotion.Controls.Add(Me.btnLookupDirectShipPromByGroup2)
        Me.lbDirectShipPromByGroupDesc2.Name = "lbDirectShipPromByGroupDesc2"
        Me.lbDirectShipPromByGroupDesc2.Location = New System.Drawing.Point(142, 183)
        Me.lbDirectShipPromByGroupDesc2.Size = New System.Drawing.Size(250, 20)
        Me.lbDirectShipPromByGroupDesc2.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByGroupDesc2)
        Me.lbDirectShipPromByGroupDate2.Name = "lbDirectShipPromByGroupDate2"
        Me.lbDirectShipPromByGroupDate2.Location = New System.Drawing.Point(395, 183)
        Me.lbDirectShipPromByGroupDate2.Size = New System.Drawing.Size(180, 20)
        Me.lbDirectShipPromByGroupDate2.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByGroupDate2)
        Me.chkDSG2Alway.Name = "chkDSG2Alway"
        Me.chkDSG2Alway.Location = New System.Drawing.Point(580, 180)
        Me.chkDSG2Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkDSG2Alway.Text = "Always"
        Me.chkDSG2Alway.Enabled = False
        Me.tabDirectShipPromotion.Controls.Add(Me.chkDSG2Alway)
        Me.txtDirectShipPromByGroupNo3.Name = "txtDirectShipPromByGroupNo3"
        Me.txtDirectShipPromByGroupNo3.Location = New System.Drawing.Point(10, 208)
        Me.txtDirectShipPromByGroupNo3.Size = New System.Drawing.Size(100, 21)
        Me.tabDirectShipPromotion.Controls.Add(Me.txtDirectShipPromByGroupNo3)
        Me.btnLookupDirectShipPromByGroup3.Name = "btnLookupDirectShipPromByGroup3"
        Me.btnLookupDirectShipPromByGroup3.Location = New System.Drawing.Point(113, 207)
        Me.btnLookupDirectShipPromByGroup3.Size = New System.Drawing.Size(25, 23)
        Me.btnLookupDirectShipPromByGroup3.Text = "..."
        Me.tabDirectShipPromotion.Controls.Add(Me.btnLookupDirectShipPromByGroup3)
        Me.lbDirectShipPromByGroupDesc3.Name = "lbDirectShipPromByGroupDesc3"
        Me.lbDirectShipPromByGroupDesc3.Location = New System.Drawing.Point(142, 211)
        Me.lbDirectShipPromByGroupDesc3.Size = New System.Drawing.Size(250, 20)
        Me.lbDirectShipPromByGroupDesc3.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByGroupDesc3)
        Me.lbDirectShipPromByGroupDate3.Name = "lbDirectShipPromByGroupDate3"
        Me.lbDirectShipPromByGroupDate3.Location = New System.Drawing.Point(395, 211)
        Me.lbDirectShipPromByGroupDate3.Size = New System.Drawing.Size(180, 20)
        Me.lbDirectShipPromByGroupDate3.Text = ""
        Me.tabDirectShipPromotion.Controls.Add(Me.lbDirectShipPromByGroupDate3)
        Me.chkDSG3Alway.Name = "chkDSG3Alway"
        Me.chkDSG3Alway.Location = New System.Drawing.Point(580, 208)
        Me.chkDSG3Alway.Size = New System.Drawing.Size(100, 22)
        Me.chkDSG3Alway.Text = "Always"
        Me.chkDSG3Alway.Enabled = False
        Me.tabDirectShipPromotion.Controls.Add(Me.chkDSG3Alway)
        Me.dgShippingAddress.Name = "dgShippingAddress"
        Me.dgShippingAddress.Location = New System.Drawing.Point(5, 5)
        Me.dgShippingAddress.Size = New System.Drawing.Size(730, 380)
        Me.dgShippingAddress.AllowUserToAddRows = False
        Me.dgShippingAddress.AllowUserToDeleteRows = False
        Me.dgShippingAddress.AutoGenerateColumns = False
        Me.dgShippingAddress.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgShippingAddress.ReadOnly = True
        Me.TabShippingAddress.Controls.Add(Me.dgShippingAddress)
        Me.ColBranchNo.Name = "ColBranchNo"
        Me.ColBranchNo.HeaderText = "Branch No."
        Me.ColBranchNo.DataPropertyName = "BranchNo"
        Me.ColBranchNo.Width = 80
        Me.dgShippingAddress.Columns.Add(Me.ColBranchNo)
        Me.ColBranchName.Name = "ColBranchName"
        Me.ColBranchName.HeaderText = "Branch Name"
        Me.ColBranchName.DataPropertyName = "BranchName"
        Me.ColBranchName.Width = 150
        Me.dgShippingAddress.Columns.Add(Me.ColBranchName)
        Me.ColAddress.Name = "ColAddress"
        Me.ColAddress.HeaderText = "Address"
        Me.ColAddress.DataPropertyName = "Address"
        Me.ColAddress.Width = 350
        Me.dgShippingAddress.Columns.Add(Me.ColAddress)
        Me.ColPhone.Name = "ColPhone"
        Me.ColPhone.HeaderText = "Phone"
        Me.ColPhone.DataPropertyName = "Phone"
        Me.ColPhone.Width = 100
        Me.dgShippingAddress.Columns.Add(Me.ColPhone)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Location = New System.Drawing.Point(5, 395)
        Me.btnAdd.Size = New System.Drawing.Size(90, 28)
        Me.btnAdd.Text = "Add"
        Me.TabShippingAddress.Controls.Add(Me.btnAdd)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Location = New System.Drawing.Point(100, 395)
        Me.btnEdit.Size = New System.Drawing.Size(90, 28)
        Me.btnEdit.Text = "Edit"
        Me.TabShippingAddress.Controls.Add(Me.btnEdit)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Location = New System.Drawing.Point(195, 395)
        Me.btnRemove.Size = New System.Drawing.Size(90, 28)
        Me.btnRemove.Text = "Remove"
        Me.TabShippingAddress.Controls.Add(Me.btnRemove)
        Me.dgAttribute.Name = "dgAttribute"
        Me.dgAttribute.Location = New System.Drawing.Point(5, 5)
        Me.dgAttribute.Size = New System.Drawing.Size(730, 380)
        Me.dgAttribute.AllowUserToAddRows = False
        Me.dgAttribute.AllowUserToDeleteRows = False
        Me.dgAttribute.AutoGenerateColumns = False
        Me.dgAttribute.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TabProperties.Controls.Add(Me.dgAttribute)
        Me.ColTableCode.Name = "ColTableCode"
        Me.ColTableCode.HeaderText = "Property"
        Me.ColTableCode.Width = 250
        Me.dgAttribute.Columns.Add(Me.ColTableCode)
        Me.ColDataCode.Name = "ColDataCode"
        Me.ColDataCode.HeaderText = "Value"
        Me.ColDataCode.Width = 300
        Me.dgAttribute.Columns.Add(Me.ColDataCode)
        Me.ColTableCode.ReadOnly = True
        Me.dgPromView.Name = "dgPromView"
        Me.dgPromView.Location = New System.Drawing.Point(5, 5)
        Me.dgPromView.Size = New System.Drawing.Size(730, 380)
        Me.dgPromView.AllowUserToAddRows = False
        Me.dgPromView.AllowUserToDeleteRows = False
        Me.dgPromView.AutoGenerateColumns = False
        Me.dgPromView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgPromView.ReadOnly = True
        Me.TabPromView.Controls.Add(Me.dgPromView)
        Me.ColCustNo.Name = "ColCustNo"
        Me.ColCustNo.HeaderText = "Customer"
        Me.ColCustNo.DataPropertyName = "CustNo"
        Me.ColCustNo.Width = 70
        Me.dgPromView.Columns.Add(Me.ColCustNo)
        Me.ColCreatedDate.Name = "ColCreatedDate"
        Me.ColCreatedDate.HeaderText = "Created Date"
        Me.ColCreatedDate.DataPropertyName = "CreatedDate"
        Me.ColCreatedDate.Width = 80
        Me.dgPromView.Columns.Add(Me.ColCreatedDate)
        Me.ColCreatedTime.Name = "ColCreatedTime"
        Me.ColCreatedTime.HeaderText = "Created Time"
        Me.ColCreatedTime.DataPropertyName = "CreatedTime"
        Me.ColCreatedTime.Width = 70
        Me.dgPromView.Columns.Add(Me.ColCreatedTime)
        Me.ColPromType.Name = "ColPromType"
        Me.ColPromType.HeaderText = "Type"
        Me.ColPromType.DataPropertyName = "PromType"
        Me.ColPromType.Width = 50
        Me.dgPromView.Columns.Add(Me.ColPromType)
        Me.ColOrdering.Name = "ColOrdering"
        Me.ColOrdering.HeaderText = "Ordering"
        Me.ColOrdering.DataPropertyName = "Ordering"
        Me.ColOrdering.Width = 60
        Me.dgPromView.Columns.Add(Me.ColOrdering)
        Me.ColPromNo.Name = "ColPromNo"
        Me.ColPromNo.HeaderText = "Promotion No."
        Me.ColPromNo.DataPropertyName = "PromNo"
        Me.ColPromNo.Width = 90
        Me.dgPromView.Columns.Add(Me.ColPromNo)
        Me.ColPromDesc.Name = "ColPromDesc"
        Me.ColPromDesc.HeaderText = "Description"
        Me.ColPromDesc.DataPropertyName = "PromDesc"
        Me.ColPromDesc.Width = 200
        Me.dgPromView.Columns.Add(Me.ColPromDesc)
        Me.ColAlway.Name = "ColAlway"
        Me.ColAlway.HeaderText = "Always"
        Me.ColAlway.DataPropertyName = "Alway"
        Me.ColAlway.Width = 50
        Me.dgPromView.Columns.Add(Me.ColAlway)
        Me.ColStartDate.Name = "ColStartDate"
        Me.ColStartDate.HeaderText = "Start Date"
        Me.ColStartDate.DataPropertyName = "StartDate"
        Me.ColStartDate.Width = 80
        Me.dgPromView.Columns.Add(Me.ColStartDate)
        Me.ColEndDate.Name = "ColEndDate"
        Me.ColEndDate.HeaderText = "End Date"
        Me.ColEndDate.DataPropertyName = "EndDate"
        Me.ColEndDate.Width = 80
        Me.dgPromView.Columns.Add(Me.ColEndDate)
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 545)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntryCustomer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customer"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents txtTumbol As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabShippingAddress As System.Windows.Forms.TabPage
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents dgShippingAddress As System.Windows.Forms.DataGridView
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tabDiscountPromotion As System.Windows.Forms.TabPage
    Friend WithEvents lbGroupProm3Date As System.Windows.Forms.Label
    Friend WithEvents lbGroupProm2Date As System.Windows.Forms.Label
    Friend WithEvents lbGroupProm1Date As System.Windows.Forms.Label
    Friend WithEvents lbGroupPromDesc3 As System.Windows.Forms.Label
    Friend WithEvents lbGroupPromDesc2 As System.Windows.Forms.Label
    Friend WithEvents lbGroupPromDesc1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupGroupProm3 As System.Windows.Forms.Button
    Friend WithEvents txtGroupProm3 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupGroupProm2 As System.Windows.Forms.Button
    Friend WithEvents txtGroupProm2 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupGroupProm1 As System.Windows.Forms.Button
    Friend WithEvents txtGroupProm1 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lbProm3Date As System.Windows.Forms.Label
    Friend WithEvents lbProm3Desc As System.Windows.Forms.Label
    Friend WithEvents lbProm2Date As System.Windows.Forms.Label
    Friend WithEvents lbProm2Desc As System.Windows.Forms.Label
    Friend WithEvents lbProm1Date As System.Windows.Forms.Label
    Friend WithEvents lbProm1Desc As System.Windows.Forms.Label
    Friend WithEvents btnLookupProm3 As System.Windows.Forms.Button
    Friend WithEvents txtPromotion3 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupProm2 As System.Windows.Forms.Button
    Public AttrObj As New Attribute
    Public CompanyObj As New Company
    Public BranchObj As New Branch
    Public MenuObj As New Menu
    Public CustPhotoObj As New CustomerPhoto
    Friend WithEvents picShop As System.Windows.Forms.PictureBox
    Friend WithEvents picCustomer As System.Windows.Forms.PictureBox
    Public dsComBranch As New DataSet
    Friend WithEvents pnlMaps As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Protected WithEvents btnMapRefresh As System.Windows.Forms.Button
    Friend WithEvents btnLookupCustomerForOneTime As System.Windows.Forms.Button
    Public dsAttr As New DataSet
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnClear2 As System.Windows.Forms.Button
    Friend WithEvents btnClear1 As System.Windows.Forms.Button
    Friend WithEvents pnlPicture As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBoxReceivedPrintOutFormat As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPrintoutFormatExcludeVat As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPrintoutFormatIncludeVat As System.Windows.Forms.RadioButton
End Class
