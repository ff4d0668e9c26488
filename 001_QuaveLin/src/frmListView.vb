<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmListView
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListView))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnVerifyImage = New System.Windows.Forms.Button()
        Me.btnLoadData = New System.Windows.Forms.Button()
        Me.CheckBoxAll = New System.Windows.Forms.CheckBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.pnlBranch = New System.Windows.Forms.Panel()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkbHolding = New System.Windows.Forms.CheckBox()
        Me.xpcTotalRecord = New SteepValley.Windows.Forms.XPCaption()
        Me.pnlCombo1 = New System.Windows.Forms.Panel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.lbCombo1 = New System.Windows.Forms.Label()
        Me.pnlCombo2 = New System.Windows.Forms.Panel()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.lbCombo2 = New System.Windows.Forms.Label()
        Me.xpcListName = New SteepValley.Windows.Forms.XPCaption()
        Me.Column_CompanyID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Column_CompanyName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnSalesNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnSalesName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnVanNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnVanDesc = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnCarLicense = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnRouteNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnRouteDesc = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnShopTypeCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnShopTypeDesc = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnCustNo = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnCustName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnPaymentType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnTerm = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnLimit = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnBalance = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnPriceList = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnRoute = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnShopType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnStatusConvert = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnNew = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnClassCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnClassName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnCategoryCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnCategoryName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Column_ItemCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Column_ItemDesc = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Column_PackSize = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Column_Cost = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Column_Price = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Column_Status = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnItemBarcode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnBarcodeItemCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnRTypeCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ColumnRTypeDesc = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ProvinceCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.AmphurCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.AmphurName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.BankCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ShortName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.FullName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.BranchCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.BranchName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.ViewGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1.SuspendLayout()
        Me.pnlBranch.SuspendLayout()
        Me.pnlCombo1.SuspendLayout()
        Me.pnlCombo2.SuspendLayout()
        CType(Me.ViewGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.btnVerifyImage)
        Me.Panel1.Controls.Add(Me.btnLoadData)
        Me.Panel1.Controls.Add(Me.CheckBoxAll)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.pnlBranch)
        Me.Panel1.Controls.Add(Me.chkbHolding)
        Me.Panel1.Controls.Add(Me.xpcTotalRecord)
        Me.Panel1.Controls.Add(Me.pnlCombo1)
        Me.Panel1.Controls.Add(Me.pnlCombo2)
        Me.Panel1.Controls.Add(Me.xpcListName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1128, 80)
        Me.Panel1.TabIndex = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Enabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(432, 54)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(150, 23)
        Me.ProgressBar1.TabIndex = 20
        Me.ProgressBar1.Visible = False
        '
        'btnVerifyImage
        '
        Me.btnVerifyImage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnVerifyImage.Enabled = False
        Me.btnVerifyImage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVerifyImage.Location = New System.Drawing.Point(276, 49)
        Me.btnVerifyImage.Name = "btnVerifyImage"
        Me.btnVerifyImage.Size = New System.Drawing.Size(150, 30)
        Me.btnVerifyImage.TabIndex = 19
        Me.btnVerifyImage.Text = "Verify Image"
        Me.btnVerifyImage.UseVisualStyleBackColor = False
        Me.btnVerifyImage.Visible = False
        '
        'btnLoadData
        '
        Me.btnLoadData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoadData.BackColor = System.Drawing.Color.Green
        Me.btnLoadData.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnLoadData.ForeColor = System.Drawing.Color.White
        Me.btnLoadData.Location = New System.Drawing.Point(1038, 2)
        Me.btnLoadData.Name = "btnLoadData"
        Me.btnLoadData.Size = New System.Drawing.Size(86, 60)
        Me.btnLoadData.TabIndex = 18
        Me.btnLoadData.Text = "Load Data"
        Me.btnLoadData.UseVisualStyleBackColor = False
        '
        'CheckBoxAll
        '
        Me.CheckBoxAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.CheckBoxAll.Location = New System.Drawing.Point(966, 47)
        Me.CheckBoxAll.Name = "CheckBoxAll"
        Me.CheckBoxAll.Size = New System.Drawing.Size(69, 20)
        Me.CheckBoxAll.TabIndex = 7
        Me.CheckBoxAll.Text = "ALL"
        Me.CheckBoxAll.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(177, 43)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 17
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        Me.btnRefresh.Visible = False
        '
        'pnlBranch
        '
        Me.pnlBranch.Controls.Add(Me.cboBranch)
        Me.pnlBranch.Controls.Add(Me.Label1)
        Me.pnlBranch.Location = New System.Drawing.Point(276, 3)
        Me.pnlBranch.Name = "pnlBranch"
        Me.pnlBranch.Size = New System.Drawing.Size(200, 45)
        Me.pnlBranch.TabIndex = 16
        Me.pnlBranch.Visible = False
        '
        'cboBranch
        '
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(3, 21)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(194, 21)
        Me.cboBranch.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Branch"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkbHolding
        '
        Me.chkbHolding.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkbHolding.AutoSize = True
        Me.chkbHolding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkbHolding.Location = New System.Drawing.Point(697, 49)
        Me.chkbHolding.Name = "chkbHolding"
        Me.chkbHolding.Size = New System.Drawing.Size(159, 17)
        Me.chkbHolding.TabIndex = 14
        Me.chkbHolding.Text = "Show Holding Customer"
        Me.chkbHolding.UseVisualStyleBackColor = True
        Me.chkbHolding.Visible = False
        '
        'xpcTotalRecord
        '
        Me.xpcTotalRecord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcTotalRecord.InactiveGradientHighColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveGradientLowColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveTextColor = System.Drawing.Color.Red
        Me.xpcTotalRecord.Location = New System.Drawing.Point(12, 47)
        Me.xpcTotalRecord.Name = "xpcTotalRecord"
        Me.xpcTotalRecord.Size = New System.Drawing.Size(150, 20)
        Me.xpcTotalRecord.TabIndex = 12
        Me.xpcTotalRecord.Text = "Total    0  Record"
        '
        'pnlCombo1
        '
        Me.pnlCombo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCombo1.Controls.Add(Me.ComboBox1)
        Me.pnlCombo1.Controls.Add(Me.lbCombo1)
        Me.pnlCombo1.Location = New System.Drawing.Point(694, 3)
        Me.pnlCombo1.Name = "pnlCombo1"
        Me.pnlCombo1.Size = New System.Drawing.Size(341, 45)
        Me.pnlCombo1.TabIndex = 11
        Me.pnlCombo1.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(3, 21)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(335, 21)
        Me.ComboBox1.TabIndex = 4
        '
        'lbCombo1
        '
        Me.lbCombo1.AutoSize = True
        Me.lbCombo1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbCombo1.Location = New System.Drawing.Point(3, 3)
        Me.lbCombo1.Name = "lbCombo1"
        Me.lbCombo1.Size = New System.Drawing.Size(63, 13)
        Me.lbCombo1.TabIndex = 3
        Me.lbCombo1.Text = "lbCombo1"
        Me.lbCombo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCombo2
        '
        Me.pnlCombo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCombo2.Controls.Add(Me.ComboBox2)
        Me.pnlCombo2.Controls.Add(Me.lbCombo2)
        Me.pnlCombo2.Location = New System.Drawing.Point(491, 3)
        Me.pnlCombo2.Name = "pnlCombo2"
        Me.pnlCombo2.Size = New System.Drawing.Size(200, 45)
        Me.pnlCombo2.TabIndex = 10
        Me.pnlCombo2.Visible = False
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Location = New System.Drawing.Point(3, 21)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(194, 21)
        Me.ComboBox2.TabIndex = 6
        '
        'lbCombo2
        '
        Me.lbCombo2.AutoSize = True
        Me.lbCombo2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbCombo2.Location = New System.Drawing.Point(3, 3)
        Me.lbCombo2.Name = "lbCombo2"
        Me.lbCombo2.Size = New System.Drawing.Size(63, 13)
        Me.lbCombo2.TabIndex = 5
        Me.lbCombo2.Text = "lbCombo2"
        Me.lbCombo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'xpcListName
        '
        Me.xpcListName.AutoSize = True
        Me.xpcListName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcListName.Location = New System.Drawing.Point(12, 11)
        Me.xpcListName.Name = "xpcListName"
        Me.xpcListName.Size = New System.Drawing.Size(240, 30)
        Me.xpcListName.TabIndex = 9
        Me.xpcListName.Text = "Listview"
        '
        'Column_CompanyID
        '
        Me.Column_CompanyID.Format = ""
        Me.Column_CompanyID.FormatInfo = Nothing
        Me.Column_CompanyID.HeaderText = "Company ID"
        Me.Column_CompanyID.MappingName = "CompanyID"
        Me.Column_CompanyID.ReadOnly = True
        Me.Column_CompanyID.Width = 75
        '
        'Column_CompanyName
        '
        Me.Column_CompanyName.Format = ""
        Me.Column_CompanyName.FormatInfo = Nothing
        Me.Column_CompanyName.HeaderText = "Company Name"
        Me.Column_CompanyName.MappingName = "CompanyName"
        Me.Column_CompanyName.ReadOnly = True
        Me.Column_CompanyName.Width = 300
        '
        'ColumnSalesNo
        '
        Me.ColumnSalesNo.Format = ""
        Me.ColumnSalesNo.FormatInfo = Nothing
        Me.ColumnSalesNo.HeaderText = "Sales No"
        Me.ColumnSalesNo.MappingName = "SalesNo"
        Me.ColumnSalesNo.ReadOnly = True
        Me.ColumnSalesNo.Width = 75
        '
        'ColumnSalesName
        '
        Me.ColumnSalesName.Format = ""
        Me.ColumnSalesName.FormatInfo = Nothing
        Me.ColumnSalesName.HeaderText = "Sales Name"
        Me.ColumnSalesName.MappingName = "SalesName"
        Me.ColumnSalesName.ReadOnly = True
        Me.ColumnSalesName.Width = 250
        '
        'ColumnVanNo
        '
        Me.ColumnVanNo.Format = ""
        Me.ColumnVanNo.FormatInfo = Nothing
        Me.ColumnVanNo.HeaderText = "VanNo"
        Me.ColumnVanNo.MappingName = "VanNo"
        Me.ColumnVanNo.ReadOnly = True
        Me.ColumnVanNo.Width = 75
        '
        'ColumnVanDesc
        '
        Me.ColumnVanDesc.Format = ""
        Me.ColumnVanDesc.FormatInfo = Nothing
        Me.ColumnVanDesc.HeaderText = "Description"
        Me.ColumnVanDesc.MappingName = "VanDesc"
        Me.ColumnVanDesc.ReadOnly = True
        Me.ColumnVanDesc.Width = 250
        '
        'ColumnCarLicense
        '
        Me.ColumnCarLicense.Format = ""
        Me.ColumnCarLicense.FormatInfo = Nothing
        Me.ColumnCarLicense.HeaderText = "Car License"
        Me.ColumnCarLicense.MappingName = "CarLicense"
        Me.ColumnCarLicense.ReadOnly = True
        Me.ColumnCarLicense.Width = 75
        '
        'ColumnRouteNo
        '
        Me.ColumnRouteNo.Format = ""
        Me.ColumnRouteNo.FormatInfo = Nothing
        Me.ColumnRouteNo.HeaderText = "RouteNo"
        Me.ColumnRouteNo.MappingName = "RouteNo"
        Me.ColumnRouteNo.ReadOnly = True
        Me.ColumnRouteNo.Width = 75
        '
        'ColumnRouteDesc
        '
        Me.ColumnRouteDesc.Format = ""
        Me.ColumnRouteDesc.FormatInfo = Nothing
        Me.ColumnRouteDesc.HeaderText = "Drescription"
        Me.ColumnRouteDesc.MappingName = "RouteDesc"
        Me.ColumnRouteDesc.ReadOnly = True
        Me.ColumnRouteDesc.Width = 250
        '
        'ColumnShopTypeCode
        '
        Me.ColumnShopTypeCode.Format = ""
        Me.ColumnShopTypeCode.FormatInfo = Nothing
        Me.ColumnShopTypeCode.HeaderText = "Code"
        Me.ColumnShopTypeCode.MappingName = "ShopTypeCode"
        Me.ColumnShopTypeCode.ReadOnly = True
        Me.ColumnShopTypeCode.Width = 75
        '
        'ColumnShopTypeDesc
        '
        Me.ColumnShopTypeDesc.Format = ""
        Me.ColumnShopTypeDesc.FormatInfo = Nothing
        Me.ColumnShopTypeDesc.HeaderText = "Description"
        Me.ColumnShopTypeDesc.MappingName = "ShopTypeName"
        Me.ColumnShopTypeDesc.ReadOnly = True
        Me.ColumnShopTypeDesc.Width = 250
        '
        'ColumnCustNo
        '
        Me.ColumnCustNo.Format = ""
        Me.ColumnCustNo.FormatInfo = Nothing
        Me.ColumnCustNo.HeaderText = "Customer Code"
        Me.ColumnCustNo.MappingName = "CustNo"
        Me.ColumnCustNo.ReadOnly = True
        Me.ColumnCustNo.Width = 75
        '
        'ColumnCustName
        '
        Me.ColumnCustName.Format = ""
        Me.ColumnCustName.FormatInfo = Nothing
        Me.ColumnCustName.HeaderText = "Customer Name"
        Me.ColumnCustName.MappingName = "CustName"
        Me.ColumnCustName.ReadOnly = True
        Me.ColumnCustName.Width = 230
        '
        'ColumnPaymentType
        '
        Me.ColumnPaymentType.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnPaymentType.Format = ""
        Me.ColumnPaymentType.FormatInfo = Nothing
        Me.ColumnPaymentType.HeaderText = "Pay Type"
        Me.ColumnPaymentType.MappingName = "PayType"
        Me.ColumnPaymentType.ReadOnly = True
        Me.ColumnPaymentType.Width = 60
        '
        'ColumnTerm
        '
        Me.ColumnTerm.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnTerm.Format = ""
        Me.ColumnTerm.FormatInfo = Nothing
        Me.ColumnTerm.HeaderText = "Credit Term ."
        Me.ColumnTerm.MappingName = "Term"
        Me.ColumnTerm.NullText = ""
        Me.ColumnTerm.ReadOnly = True
        Me.ColumnTerm.Width = 50
        '
        'ColumnLimit
        '
        Me.ColumnLimit.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnLimit.Format = "###,##0.00"
        Me.ColumnLimit.FormatInfo = Nothing
        Me.ColumnLimit.HeaderText = "Credit Limit ."
        Me.ColumnLimit.MappingName = "Limit"
        Me.ColumnLimit.NullText = ""
        Me.ColumnLimit.ReadOnly = True
        Me.ColumnLimit.Width = 75
        '
        'ColumnBalance
        '
        Me.ColumnBalance.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnBalance.Format = "###,##0.00"
        Me.ColumnBalance.FormatInfo = Nothing
        Me.ColumnBalance.HeaderText = "Balance ."
        Me.ColumnBalance.MappingName = "Balance"
        Me.ColumnBalance.NullText = ""
        Me.ColumnBalance.ReadOnly = True
        Me.ColumnBalance.Width = 75
        '
        'ColumnPriceList
        '
        Me.ColumnPriceList.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnPriceList.Format = ""
        Me.ColumnPriceList.FormatInfo = Nothing
        Me.ColumnPriceList.HeaderText = "Price List"
        Me.ColumnPriceList.MappingName = "PriceListNo"
        Me.ColumnPriceList.NullText = ""
        Me.ColumnPriceList.ReadOnly = True
        Me.ColumnPriceList.Width = 55
        '
        'ColumnRoute
        '
        Me.ColumnRoute.Format = ""
        Me.ColumnRoute.FormatInfo = Nothing
        Me.ColumnRoute.HeaderText = "Route"
        Me.ColumnRoute.MappingName = "RouteNo"
        Me.ColumnRoute.ReadOnly = True
        Me.ColumnRoute.Width = 50
        '
        'ColumnShopType
        '
        Me.ColumnShopType.Format = ""
        Me.ColumnShopType.FormatInfo = Nothing
        Me.ColumnShopType.HeaderText = "Shop Type"
        Me.ColumnShopType.MappingName = "ShopTypeCode"
        Me.ColumnShopType.ReadOnly = True
        Me.ColumnShopType.Width = 65
        '
        'ColumnStatusConvert
        '
        Me.ColumnStatusConvert.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnStatusConvert.Format = ""
        Me.ColumnStatusConvert.FormatInfo = Nothing
        Me.ColumnStatusConvert.HeaderText = "Status"
        Me.ColumnStatusConvert.MappingName = "StatusConvert"
        Me.ColumnStatusConvert.Width = 60
        '
        'ColumnNew
        '
        Me.ColumnNew.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnNew.Format = ""
        Me.ColumnNew.FormatInfo = Nothing
        Me.ColumnNew.HeaderText = "New"
        Me.ColumnNew.MappingName = "New"
        Me.ColumnNew.ReadOnly = True
        Me.ColumnNew.Width = 75
        '
        'ColumnClassCode
        '
        Me.ColumnClassCode.Format = ""
        Me.ColumnClassCode.FormatInfo = Nothing
        Me.ColumnClassCode.HeaderText = "Code"
        Me.ColumnClassCode.MappingName = "ClassCode"
        Me.ColumnClassCode.ReadOnly = True
        Me.ColumnClassCode.Width = 75
        '
        'ColumnClassName
        '
        Me.ColumnClassName.Format = ""
        Me.ColumnClassName.FormatInfo = Nothing
        Me.ColumnClassName.HeaderText = "Description"
        Me.ColumnClassName.MappingName = "ClassName"
        Me.ColumnClassName.ReadOnly = True
        Me.ColumnClassName.Width = 300
        '
        'ColumnCategoryCode
        '
        Me.ColumnCategoryCode.Format = ""
        Me.ColumnCategoryCode.FormatInfo = Nothing
        Me.ColumnCategoryCode.HeaderText = "Code"
        Me.ColumnCategoryCode.MappingName = "CategoryCode"
        Me.ColumnCategoryCode.ReadOnly = True
        Me.ColumnCategoryCode.Width = 75
        '
        'ColumnCategoryName
        '
        Me.ColumnCategoryName.Format = ""
        Me.ColumnCategoryName.FormatInfo = Nothing
        Me.ColumnCategoryName.HeaderText = "Description"
        Me.ColumnCategoryName.MappingName = "CategoryName"
        Me.ColumnCategoryName.ReadOnly = True
        Me.ColumnCategoryName.Width = 300
        '
        'Column_ItemCode
        '
        Me.Column_ItemCode.Format = ""
        Me.Column_ItemCode.FormatInfo = Nothing
        Me.Column_ItemCode.HeaderText = "ItemCode"
        Me.Column_ItemCode.MappingName = "ItemCode"
        Me.Column_ItemCode.ReadOnly = True
        Me.Column_ItemCode.Width = 120
        '
        'Column_ItemDesc
        '
        Me.Column_ItemDesc.Format = ""
        Me.Column_ItemDesc.FormatInfo = Nothing
        Me.Column_ItemDesc.HeaderText = "Description"
        Me.Column_ItemDesc.MappingName = "ItemDesc"
        Me.Column_ItemDesc.ReadOnly = True
        Me.Column_ItemDesc.Width = 250
        '
        'Column_PackSize
        '
        Me.Column_PackSize.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Column_PackSize.Format = ""
        Me.Column_PackSize.FormatInfo = Nothing
        Me.Column_PackSize.HeaderText = "Weight ."
        Me.Column_PackSize.MappingName = "PackSize"
        Me.Column_PackSize.ReadOnly = True
        Me.Column_PackSize.Width = 75
        '
        'Column_Cost
        '
        Me.Column_Cost.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Column_Cost.Format = "##,##0.00"
        Me.Column_Cost.FormatInfo = Nothing
        Me.Column_Cost.HeaderText = "Cost ."
        Me.Column_Cost.MappingName = "Cost"
        Me.Column_Cost.ReadOnly = True
        Me.Column_Cost.Width = 85
        '
        'Column_Price
        '
        Me.Column_Price.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Column_Price.Format = "##,##0.00"
        Me.Column_Price.FormatInfo = Nothing
        Me.Column_Price.HeaderText = "Price ."
        Me.Column_Price.MappingName = "Price"
        Me.Column_Price.ReadOnly = True
        Me.Column_Price.Width = 85
        '
        'Column_Status
        '
        Me.Column_Status.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Column_Status.Format = ""
        Me.Column_Status.FormatInfo = Nothing
        Me.Column_Status.HeaderText = "Status"
        Me.Column_Status.MappingName = "Status"
        Me.Column_Status.ReadOnly = True
        Me.Column_Status.Width = 50
        '
        'ColumnItemBarcode
        '
        Me.ColumnItemBarcode.Format = ""
        Me.ColumnItemBarcode.FormatInfo = Nothing
        Me.ColumnItemBarcode.HeaderText = "Barcode"
        Me.ColumnItemBarcode.MappingName = "ItemBarcode"
        Me.ColumnItemBarcode.ReadOnly = True
        Me.ColumnItemBarcode.Width = 150
        '
        'ColumnBarcodeItemCode
        '
        Me.ColumnBarcodeItemCode.Format = ""
        Me.ColumnBarcodeItemCode.FormatInfo = Nothing
        Me.ColumnBarcodeItemCode.HeaderText = "ItemCode"
        Me.ColumnBarcodeItemCode.MappingName = "ItemCode"
        Me.ColumnBarcodeItemCode.ReadOnly = True
        Me.ColumnBarcodeItemCode.Width = 75
        '
        'ColumnRTypeCode
        '
        Me.ColumnRTypeCode.Format = ""
        Me.ColumnRTypeCode.FormatInfo = Nothing
        Me.ColumnRTypeCode.HeaderText = "Code"
        Me.ColumnRTypeCode.MappingName = "RTypeCode"
        Me.ColumnRTypeCode.ReadOnly = True
        Me.ColumnRTypeCode.Width = 75
        '
        'ColumnRTypeDesc
        '
        Me.ColumnRTypeDesc.Format = ""
        Me.ColumnRTypeDesc.FormatInfo = Nothing
        Me.ColumnRTypeDesc.HeaderText = "Description"
        Me.ColumnRTypeDesc.MappingName = "RTypeDesc"
        Me.ColumnRTypeDesc.ReadOnly = True
        Me.ColumnRTypeDesc.Width = 250
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "ItemCode"
        Me.DataGridTextBoxColumn1.MappingName = "ItemCode"
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.Width = 75
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Description"
        Me.DataGridTextBoxColumn2.MappingName = "ItemDesc"
        Me.DataGridTextBoxColumn2.ReadOnly = True
        Me.DataGridTextBoxColumn2.Width = 250
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "PackSize"
        Me.DataGridTextBoxColumn3.MappingName = "PackSize"
        Me.DataGridTextBoxColumn3.ReadOnly = True
        Me.DataGridTextBoxColumn3.Width = 60
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "OnHand"
        Me.DataGridTextBoxColumn4.MappingName = "OnHand"
        Me.DataGridTextBoxColumn4.ReadOnly = True
        Me.DataGridTextBoxColumn4.Width = 65
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "ToVan"
        Me.DataGridTextBoxColumn5.MappingName = "ToVan"
        Me.DataGridTextBoxColumn5.ReadOnly = True
        Me.DataGridTextBoxColumn5.Width = 65
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Return"
        Me.DataGridTextBoxColumn6.MappingName = "Return"
        Me.DataGridTextBoxColumn6.ReadOnly = True
        Me.DataGridTextBoxColumn6.Width = 65
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "AdjustInc"
        Me.DataGridTextBoxColumn7.MappingName = "AdjustInc"
        Me.DataGridTextBoxColumn7.ReadOnly = True
        Me.DataGridTextBoxColumn7.Width = 65
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "AdjustDec"
        Me.DataGridTextBoxColumn8.MappingName = "AdjustDec"
        Me.DataGridTextBoxColumn8.ReadOnly = True
        Me.DataGridTextBoxColumn8.Width = 65
        '
        'ProvinceCode
        '
        Me.ProvinceCode.Format = ""
        Me.ProvinceCode.FormatInfo = Nothing
        Me.ProvinceCode.HeaderText = "Province Code"
        Me.ProvinceCode.MappingName = "ProvCode"
        Me.ProvinceCode.ReadOnly = True
        Me.ProvinceCode.Width = 120
        '
        'Description
        '
        Me.Description.Format = ""
        Me.Description.FormatInfo = Nothing
        Me.Description.HeaderText = "Province"
        Me.Description.MappingName = "ProvDesc"
        Me.Description.ReadOnly = True
        Me.Description.Width = 300
        '
        'AmphurCode
        '
        Me.AmphurCode.Format = ""
        Me.AmphurCode.FormatInfo = Nothing
        Me.AmphurCode.HeaderText = "Amphur Code"
        Me.AmphurCode.MappingName = "AmphurCode"
        Me.AmphurCode.ReadOnly = True
        Me.AmphurCode.Width = 120
        '
        'AmphurName
        '
        Me.AmphurName.Format = ""
        Me.AmphurName.FormatInfo = Nothing
        Me.AmphurName.HeaderText = "Amphur Name"
        Me.AmphurName.MappingName = "AmphurDesc"
        Me.AmphurName.ReadOnly = True
        Me.AmphurName.Width = 300
        '
        'BankCode
        '
        Me.BankCode.Format = ""
        Me.BankCode.FormatInfo = Nothing
        Me.BankCode.HeaderText = "Bank Code"
        Me.BankCode.MappingName = "BankCode"
        Me.BankCode.Width = 90
        '
        'ShortName
        '
        Me.ShortName.Format = ""
        Me.ShortName.FormatInfo = Nothing
        Me.ShortName.HeaderText = "Short Name"
        Me.ShortName.MappingName = "BankShort"
        Me.ShortName.Width = 90
        '
        'FullName
        '
        Me.FullName.Format = ""
        Me.FullName.FormatInfo = Nothing
        Me.FullName.HeaderText = "Full Name"
        Me.FullName.MappingName = "BankName"
        Me.FullName.Width = 300
        '
        'BranchCode
        '
        Me.BranchCode.Format = ""
        Me.BranchCode.FormatInfo = Nothing
        Me.BranchCode.HeaderText = "Branch Code"
        Me.BranchCode.MappingName = "BranchCode"
        Me.BranchCode.Width = 90
        '
        'BranchName
        '
        Me.BranchName.Format = ""
        Me.BranchName.FormatInfo = Nothing
        Me.BranchName.HeaderText = "Branch Name"
        Me.BranchName.MappingName = "BranchName"
        Me.BranchName.Width = 300
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Format = ""
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.HeaderText = "Bank Code"
        Me.DataGridTextBoxColumn13.MappingName = "BankCode"
        Me.DataGridTextBoxColumn13.Width = 90
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Group No"
        Me.DataGridTextBoxColumn9.MappingName = "GroupNo"
        Me.DataGridTextBoxColumn9.ReadOnly = True
        Me.DataGridTextBoxColumn9.Width = 75
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Format = ""
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "Description"
        Me.DataGridTextBoxColumn10.MappingName = "GroupDesc"
        Me.DataGridTextBoxColumn10.ReadOnly = True
        Me.DataGridTextBoxColumn10.Width = 75
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = ""
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.HeaderText = "Reason Code"
        Me.DataGridTextBoxColumn11.MappingName = "ReasonCode"
        Me.DataGridTextBoxColumn11.ReadOnly = True
        Me.DataGridTextBoxColumn11.Width = 75
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = ""
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.HeaderText = "Description"
        Me.DataGridTextBoxColumn12.MappingName = "ReasonDesc"
        Me.DataGridTextBoxColumn12.ReadOnly = True
        Me.DataGridTextBoxColumn12.Width = 75
        '
        'ViewGrid
        '
        Me.ViewGrid.AllowEditing = False
        Me.ViewGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ViewGrid.AutoResize = False
        Me.ViewGrid.BackColor = System.Drawing.SystemColors.Window
        Me.ViewGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.ViewGrid.ColumnInfo = "17,0,0,0,0,90,Columns:"
        Me.ViewGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ViewGrid.Location = New System.Drawing.Point(12, 86)
        Me.ViewGrid.Name = "ViewGrid"
        Me.ViewGrid.Rows.Count = 2
        Me.ViewGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ViewGrid.Size = New System.Drawing.Size(1104, 274)
        Me.ViewGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("ViewGrid.Styles"))
        Me.ViewGrid.TabIndex = 1
        '
        'frmListView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(1128, 372)
        Me.Controls.Add(Me.ViewGrid)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "List View"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlBranch.ResumeLayout(False)
        Me.pnlBranch.PerformLayout()
        Me.pnlCombo1.ResumeLayout(False)
        Me.pnlCombo1.PerformLayout()
        Me.pnlCombo2.ResumeLayout(False)
        Me.pnlCombo2.PerformLayout()
        CType(Me.ViewGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Panel1 is docked to the top of the form at 80 pixels high and holds the captions, combo
    ''' panels, check boxes and buttons. ViewGrid sits below it at y 86 and is anchored on all four
    ''' sides, so it stretches with the maximized form.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' btnRefresh starts with Visible set to False, so it appears only when other code shows it.
    ''' </summary>
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    ''' <summary>
    ''' Label1 sits inside pnlBranch above cboBranch and shows "Branch". pnlBranch is also hidden at
    ''' start, so the label appears only with that panel.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each DataGridTextBoxColumn finds its source field by MappingName, not by its member name.
    ''' For example, Column_CompanyID reads the "CompanyID" field.
    ''' </summary>
    Friend WithEvents Column_CompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Column_CompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnSalesNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnSalesName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnVanNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnVanDesc As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnCarLicense As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnRouteNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnRouteDesc As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnShopTypeCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnShopTypeDesc As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnCustNo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnCustName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnPaymentType As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' ColumnTerm, ColumnLimit and ColumnBalance set NullText to nothing, so a database null shows
    ''' as a blank cell instead of the default null text.
    ''' </summary>
    Friend WithEvents ColumnTerm As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' The format "###,##0.00" groups thousands and keeps two decimals, so 1234.5 displays as
    ''' 1,234.50 and 0 displays as 0.00.
    ''' </summary>
    Friend WithEvents ColumnLimit As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnBalance As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnPriceList As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' ColumnRoute maps the same "RouteNo" field as ColumnRouteNo, but with width 50 and header
    ''' "Route". ColumnShopType likewise reuses "ShopTypeCode".
    ''' </summary>
    Friend WithEvents ColumnRoute As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnShopType As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' Unlike the columns around it, ColumnStatusConvert never sets ReadOnly, so it keeps the
    ''' column style's default of editable.
    ''' </summary>
    Friend WithEvents ColumnStatusConvert As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnNew As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnClassCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnClassName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnCategoryCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnCategoryName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Column_ItemCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Column_ItemDesc As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Column_PackSize As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' Column_Cost and Column_Price use "##,##0.00", so a value of 56 displays as 56.00.
    ''' </summary>
    Friend WithEvents Column_Cost As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Column_Price As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Column_Status As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnItemBarcode As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' ColumnBarcodeItemCode and DataGridTextBoxColumn1 both map "ItemCode", as Column_ItemCode
    ''' does, but each has its own width.
    ''' </summary>
    Friend WithEvents ColumnBarcodeItemCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnRTypeCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ColumnRTypeDesc As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' DataGridTextBoxColumn1 through 8 map the fields ItemCode, ItemDesc, PackSize, OnHand, ToVan,
    ''' Return, AdjustInc and AdjustDec. Columns 3 to 8 are right-aligned and have no format string.
    ''' </summary>
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ProvinceCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents AmphurName As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' ShortName and FullName read BankShort and BankName. Like BranchCode and
    ''' DataGridTextBoxColumn13, they leave ReadOnly unset.
    ''' </summary>
    Friend WithEvents ShortName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents FullName As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BranchCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' DataGridTextBoxColumn9 to 12 map GroupNo, GroupDesc, ReasonCode and ReasonDesc, each 75 wide
    ''' and read-only.
    ''' </summary>
    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn12 As System.Windows.Forms.DataGridTextBoxColumn

#End Region

End Class
