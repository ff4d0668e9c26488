<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroupPriceList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroupPriceList))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gboxEffectiveDate = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker()
        Me.chkAlway = New System.Windows.Forms.CheckBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.Button_SelectCust = New System.Windows.Forms.Button()
        Me.btnApproved = New System.Windows.Forms.Button()
        Me.gbxPRReq = New System.Windows.Forms.GroupBox()
        Me.chbUsePriceRequest = New System.Windows.Forms.CheckBox()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.btnViewCustomer = New System.Windows.Forms.Button()
        Me.gbPriceListDetail = New System.Windows.Forms.GroupBox()
        Me.LabelVat = New System.Windows.Forms.Label()
        Me.txtUnitVat = New System.Windows.Forms.TextBox()
        Me.btnAddPriceList = New System.Windows.Forms.Button()
        Me.pnlUnit = New System.Windows.Forms.Panel()
        Me.btnEditUnit = New System.Windows.Forms.Button()
        Me.cboUnit = New System.Windows.Forms.ComboBox()
        Me.dgUnit = New System.Windows.Forms.DataGridView()
        Me.ColUnitCode1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitName1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitFactor1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColStandardPrice1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitPrice1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblStandardPrice = New System.Windows.Forms.Label()
        Me.txtUnitPrice = New System.Windows.Forms.TextBox()
        Me.btnDeleteUnit = New System.Windows.Forms.Button()
        Me.lblUnitFactor = New System.Windows.Forms.Label()
        Me.btnAddUnit = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lbDescription = New System.Windows.Forms.Label()
        Me.btnCodeLookup = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbPriceList = New System.Windows.Forms.GroupBox()
        Me.txtPriceListDesc = New System.Windows.Forms.TextBox()
        Me.txtPriceListNo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnGroupLookup = New System.Windows.Forms.Button()
        Me.btnEditPriceList = New System.Windows.Forms.Button()
        Me.tlpPriceList = New System.Windows.Forms.TableLayoutPanel()
        Me.dgShowProduct = New System.Windows.Forms.DataGridView()
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitVat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgShowUnit = New System.Windows.Forms.DataGridView()
        Me.ColItemCode3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitFactor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColStandardPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitVat3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnDelPrice = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.gboxEffectiveDate.SuspendLayout()
        Me.gbxPRReq.SuspendLayout()
        Me.gbPriceListDetail.SuspendLayout()
        Me.pnlUnit.SuspendLayout()
        CType(Me.dgUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPriceList.SuspendLayout()
        Me.tlpPriceList.SuspendLayout()
        CType(Me.dgShowProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgShowUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.gboxEffectiveDate)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Controls.Add(Me.Button_SelectCust)
        Me.Panel1.Controls.Add(Me.btnApproved)
        Me.Panel1.Controls.Add(Me.gbxPRReq)
        Me.Panel1.Controls.Add(Me.XpCaption1)
        Me.Panel1.Controls.Add(Me.btnViewCustomer)
        Me.Panel1.Controls.Add(Me.gbPriceListDetail)
        Me.Panel1.Controls.Add(Me.gbPriceList)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(991, 317)
        Me.Panel1.TabIndex = 0
        '
        'gboxEffectiveDate
        '
        Me.gboxEffectiveDate.Controls.Add(Me.Label2)
        Me.gboxEffectiveDate.Controls.Add(Me.Label5)
        Me.gboxEffectiveDate.Controls.Add(Me.dtEndDate)
        Me.gboxEffectiveDate.Controls.Add(Me.dtStartDate)
        Me.gboxEffectiveDate.Controls.Add(Me.chkAlway)
        Me.gboxEffectiveDate.Location = New System.Drawing.Point(11, 92)
        Me.gboxEffectiveDate.Name = "gboxEffectiveDate"
        Me.gboxEffectiveDate.Size = New System.Drawing.Size(470, 50)
        Me.gboxEffectiveDate.TabIndex = 37
        Me.gboxEffectiveDate.TabStop = False
        Me.gboxEffectiveDate.Text = "Effective Date"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(274, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(92, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "From :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtEndDate
        '
        Me.dtEndDate.CustomFormat = "dd MMMM yyyy"
        Me.dtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEndDate.Location = New System.Drawing.Point(320, 20)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(130, 21)
        Me.dtEndDate.TabIndex = 1
        '
        'dtStartDate
        '
        Me.dtStartDate.CustomFormat = "dd MMMM yyyy"
        Me.dtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStartDate.Location = New System.Drawing.Point(138, 20)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.Size = New System.Drawing.Size(130, 21)
        Me.dtStartDate.TabIndex = 0
        '
        'chkAlway
        '
        Me.chkAlway.Location = New System.Drawing.Point(6, 19)
        Me.chkAlway.Name = "chkAlway"
        Me.chkAlway.Size = New System.Drawing.Size(80, 24)
        Me.chkAlway.TabIndex = 9
        Me.chkAlway.Text = "All Time"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Enabled = False
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.Location = New System.Drawing.Point(878, 36)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(100, 40)
        Me.btnExport.TabIndex = 36
        Me.btnExport.Text = "Export"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExport.Visible = False
        '
        'Button_SelectCust
        '
        Me.Button_SelectCust.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button_SelectCust.Location = New System.Drawing.Point(806, 148)
        Me.Button_SelectCust.Name = "Button_SelectCust"
        Me.Button_SelectCust.Size = New System.Drawing.Size(154, 45)
        Me.Button_SelectCust.TabIndex = 35
        Me.Button_SelectCust.Text = "Select Customer"
        Me.Button_SelectCust.UseVisualStyleBackColor = True
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(760, 47)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 32
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'gbxPRReq
        '
        Me.gbxPRReq.Controls.Add(Me.chbUsePriceRequest)
        Me.gbxPRReq.Location = New System.Drawing.Point(487, 33)
        Me.gbxPRReq.Name = "gbxPRReq"
        Me.gbxPRReq.Size = New System.Drawing.Size(150, 53)
        Me.gbxPRReq.TabIndex = 34
        Me.gbxPRReq.TabStop = False
        '
        'chbUsePriceRequest
        '
        Me.chbUsePriceRequest.AutoSize = True
        Me.chbUsePriceRequest.ForeColor = System.Drawing.Color.Red
        Me.chbUsePriceRequest.Location = New System.Drawing.Point(6, 20)
        Me.chbUsePriceRequest.Name = "chbUsePriceRequest"
        Me.chbUsePriceRequest.Size = New System.Drawing.Size(130, 17)
        Me.chbUsePriceRequest.TabIndex = 0
        Me.chbUsePriceRequest.Text = "For Price List Request"
        Me.chbUsePriceRequest.UseVisualStyleBackColor = True
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(989, 30)
        Me.XpCaption1.TabIndex = 33
        Me.XpCaption1.Text = "Price List Group"
        '
        'btnViewCustomer
        '
        Me.btnViewCustomer.Enabled = False
        Me.btnViewCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnViewCustomer.Location = New System.Drawing.Point(643, 47)
        Me.btnViewCustomer.Name = "btnViewCustomer"
        Me.btnViewCustomer.Size = New System.Drawing.Size(100, 30)
        Me.btnViewCustomer.TabIndex = 20
        Me.btnViewCustomer.TabStop = False
        Me.btnViewCustomer.Text = "View Customer"
        Me.btnViewCustomer.Visible = False
        '
        'gbPriceListDetail
        '
        Me.gbPriceListDetail.Controls.Add(Me.LabelVat)
        Me.gbPriceListDetail.Controls.Add(Me.txtUnitVat)
        Me.gbPriceListDetail.Controls.Add(Me.btnAddPriceList)
        Me.gbPriceListDetail.Controls.Add(Me.pnlUnit)
        Me.gbPriceListDetail.Controls.Add(Me.Label14)
        Me.gbPriceListDetail.Controls.Add(Me.lbDescription)
        Me.gbPriceListDetail.Controls.Add(Me.btnCodeLookup)
        Me.gbPriceListDetail.Controls.Add(Me.txtCode)
        Me.gbPriceListDetail.Controls.Add(Me.Label1)
        Me.gbPriceListDetail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbPriceListDetail.Location = New System.Drawing.Point(11, 148)
        Me.gbPriceListDetail.Name = "gbPriceListDetail"
        Me.gbPriceListDetail.Size = New System.Drawing.Size(789, 162)
        Me.gbPriceListDetail.TabIndex = 1
        Me.gbPriceListDetail.TabStop = False
        Me.gbPriceListDetail.Text = "Price Detail"
        '
        'LabelVat
        '
        Me.LabelVat.AutoSize = True
        Me.LabelVat.Location = New System.Drawing.Point(499, 24)
        Me.LabelVat.Name = "LabelVat"
        Me.LabelVat.Size = New System.Drawing.Size(23, 13)
        Me.LabelVat.TabIndex = 22
        Me.LabelVat.Text = "Vat"
        '
        'txtUnitVat
        '
        Me.txtUnitVat.BackColor = System.Drawing.Color.Pink
        Me.txtUnitVat.Location = New System.Drawing.Point(522, 20)
        Me.txtUnitVat.MaxLength = 8
        Me.txtUnitVat.Name = "txtUnitVat"
        Me.txtUnitVat.Size = New System.Drawing.Size(53, 21)
        Me.txtUnitVat.TabIndex = 15
        Me.txtUnitVat.Text = "txtUnitVat"
        '
        'btnAddPriceList
        '
        Me.btnAddPriceList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddPriceList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddPriceList.Location = New System.Drawing.Point(641, 123)
        Me.btnAddPriceList.Name = "btnAddPriceList"
        Me.btnAddPriceList.Size = New System.Drawing.Size(90, 30)
        Me.btnAddPriceList.TabIndex = 2
        Me.btnAddPriceList.TabStop = False
        Me.btnAddPriceList.Text = "Add Item"
        '
        'pnlUnit
        '
        Me.pnlUnit.Controls.Add(Me.btnEditUnit)
        Me.pnlUnit.Controls.Add(Me.cboUnit)
        Me.pnlUnit.Controls.Add(Me.dgUnit)
        Me.pnlUnit.Controls.Add(Me.lblStandardPrice)
        Me.pnlUnit.Controls.Add(Me.txtUnitPrice)
        Me.pnlUnit.Controls.Add(Me.btnDeleteUnit)
        Me.pnlUnit.Controls.Add(Me.lblUnitFactor)
        Me.pnlUnit.Controls.Add(Me.btnAddUnit)
        Me.pnlUnit.Location = New System.Drawing.Point(82, 42)
        Me.pnlUnit.Name = "pnlUnit"
        Me.pnlUnit.Size = New System.Drawing.Size(553, 114)
        Me.pnlUnit.TabIndex = 21
        '
        'btnEditUnit
        '
        Me.btnEditUnit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditUnit.Location = New System.Drawing.Point(454, 76)
        Me.btnEditUnit.Name = "btnEditUnit"
        Me.btnEditUnit.Size = New System.Drawing.Size(78, 24)
        Me.btnEditUnit.TabIndex = 15
        Me.btnEditUnit.Text = "Edit Unit"
        Me.btnEditUnit.UseVisualStyleBackColor = True
        '
        'cboUnit
        '
        Me.cboUnit.BackColor = System.Drawing.Color.Pink
        Me.cboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUnit.FormattingEnabled = True
        Me.cboUnit.Location = New System.Drawing.Point(1, 4)
        Me.cboUnit.Name = "cboUnit"
        Me.cboUnit.Size = New System.Drawing.Size(100, 21)
        Me.cboUnit.TabIndex = 0
        '
        'dgUnit
        '
        Me.dgUnit.AllowUserToAddRows = False
        Me.dgUnit.AllowUserToDeleteRows = False
        Me.dgUnit.AllowUserToResizeRows = False
        Me.dgUnit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgUnit.ColumnHeadersHeight = 20
        Me.dgUnit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgUnit.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColUnitCode1, Me.ColUnitName1, Me.ColUnitFactor1, Me.ColStandardPrice1, Me.ColUnitPrice1})
        Me.dgUnit.Location = New System.Drawing.Point(1, 31)
        Me.dgUnit.MultiSelect = False
        Me.dgUnit.Name = "dgUnit"
        Me.dgUnit.ReadOnly = True
        Me.dgUnit.RowHeadersWidth = 20
        Me.dgUnit.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgUnit.RowTemplate.Height = 18
        Me.dgUnit.RowTemplate.ReadOnly = True
        Me.dgUnit.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgUnit.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgUnit.ShowEditingIcon = False
        Me.dgUnit.Size = New System.Drawing.Size(438, 83)
        Me.dgUnit.TabIndex = 12
        '
        'ColUnitCode1
        '
        Me.ColUnitCode1.DataPropertyName = "UnitCode"
        Me.ColUnitCode1.HeaderText = "UnitCode"
        Me.ColUnitCode1.MinimumWidth = 20
        Me.ColUnitCode1.Name = "ColUnitCode1"
        Me.ColUnitCode1.ReadOnly = True
        Me.ColUnitCode1.Visible = False
        Me.ColUnitCode1.Width = 70
        '
        'ColUnitName1
        '
        Me.ColUnitName1.DataPropertyName = "UnitName"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ColUnitName1.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColUnitName1.HeaderText = "Unit Name"
        Me.ColUnitName1.MinimumWidth = 20
        Me.ColUnitName1.Name = "ColUnitName1"
        Me.ColUnitName1.ReadOnly = True
        Me.ColUnitName1.Width = 80
        '
        'ColUnitFactor1
        '
        Me.ColUnitFactor1.DataPropertyName = "UnitFactor"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColUnitFactor1.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColUnitFactor1.HeaderText = "Unit Factor"
        Me.ColUnitFactor1.MinimumWidth = 20
        Me.ColUnitFactor1.Name = "ColUnitFactor1"
        Me.ColUnitFactor1.ReadOnly = True
        Me.ColUnitFactor1.Width = 70
        '
        'ColStandardPrice1
        '
        Me.ColStandardPrice1.DataPropertyName = "StandardPrice"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "#,##0.00####"
        DataGridViewCellStyle3.NullValue = "0.00"
        Me.ColStandardPrice1.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColStandardPrice1.HeaderText = "Standard Price"
        Me.ColStandardPrice1.MinimumWidth = 20
        Me.ColStandardPrice1.Name = "ColStandardPrice1"
        Me.ColStandardPrice1.ReadOnly = True
        Me.ColStandardPrice1.Width = 90
        '
        'ColUnitPrice1
        '
        Me.ColUnitPrice1.DataPropertyName = "UnitPrice"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "#,##0.00####"
        DataGridViewCellStyle4.NullValue = "0.00"
        Me.ColUnitPrice1.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColUnitPrice1.HeaderText = "Unit Price"
        Me.ColUnitPrice1.MinimumWidth = 20
        Me.ColUnitPrice1.Name = "ColUnitPrice1"
        Me.ColUnitPrice1.ReadOnly = True
        Me.ColUnitPrice1.Width = 80
        '
        'lblStandardPrice
        '
        Me.lblStandardPrice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStandardPrice.Location = New System.Drawing.Point(174, 4)
        Me.lblStandardPrice.Name = "lblStandardPrice"
        Me.lblStandardPrice.Size = New System.Drawing.Size(83, 20)
        Me.lblStandardPrice.TabIndex = 14
        Me.lblStandardPrice.Text = "Standard"
        Me.lblStandardPrice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.BackColor = System.Drawing.Color.Pink
        Me.txtUnitPrice.Location = New System.Drawing.Point(263, 4)
        Me.txtUnitPrice.MaxLength = 13
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.Size = New System.Drawing.Size(74, 21)
        Me.txtUnitPrice.TabIndex = 1
        Me.txtUnitPrice.Text = "txtUnitPrice"
        '
        'btnDeleteUnit
        '
        Me.btnDeleteUnit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteUnit.Location = New System.Drawing.Point(454, 46)
        Me.btnDeleteUnit.Name = "btnDeleteUnit"
        Me.btnDeleteUnit.Size = New System.Drawing.Size(78, 24)
        Me.btnDeleteUnit.TabIndex = 3
        Me.btnDeleteUnit.Text = "Delete Unit"
        Me.btnDeleteUnit.UseVisualStyleBackColor = True
        '
        'lblUnitFactor
        '
        Me.lblUnitFactor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnitFactor.Location = New System.Drawing.Point(107, 4)
        Me.lblUnitFactor.Name = "lblUnitFactor"
        Me.lblUnitFactor.Size = New System.Drawing.Size(60, 20)
        Me.lblUnitFactor.TabIndex = 11
        Me.lblUnitFactor.Text = "Factor"
        Me.lblUnitFactor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAddUnit
        '
        Me.btnAddUnit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddUnit.Location = New System.Drawing.Point(350, 3)
        Me.btnAddUnit.Name = "btnAddUnit"
        Me.btnAddUnit.Size = New System.Drawing.Size(78, 24)
        Me.btnAddUnit.TabIndex = 2
        Me.btnAddUnit.Text = "Add Unit"
        Me.btnAddUnit.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(26, 47)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Unit :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbDescription
        '
        Me.lbDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDescription.Location = New System.Drawing.Point(220, 19)
        Me.lbDescription.Name = "lbDescription"
        Me.lbDescription.Size = New System.Drawing.Size(273, 21)
        Me.lbDescription.TabIndex = 4
        Me.lbDescription.Text = "lbDescription"
        Me.lbDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCodeLookup
        '
        Me.btnCodeLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCodeLookup.ImageIndex = 0
        Me.btnCodeLookup.ImageList = Me.ImageList1
        Me.btnCodeLookup.Location = New System.Drawing.Point(194, 20)
        Me.btnCodeLookup.Name = "btnCodeLookup"
        Me.btnCodeLookup.Size = New System.Drawing.Size(21, 21)
        Me.btnCodeLookup.TabIndex = 1
        Me.btnCodeLookup.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.Pink
        Me.txtCode.Location = New System.Drawing.Point(82, 20)
        Me.txtCode.MaxLength = 16
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(106, 21)
        Me.txtCode.TabIndex = 0
        Me.txtCode.Text = "txtCode"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Item Code :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbPriceList
        '
        Me.gbPriceList.Controls.Add(Me.txtPriceListDesc)
        Me.gbPriceList.Controls.Add(Me.txtPriceListNo)
        Me.gbPriceList.Controls.Add(Me.Label6)
        Me.gbPriceList.Controls.Add(Me.btnGroupLookup)
        Me.gbPriceList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbPriceList.Location = New System.Drawing.Point(11, 34)
        Me.gbPriceList.Name = "gbPriceList"
        Me.gbPriceList.Size = New System.Drawing.Size(470, 52)
        Me.gbPriceList.TabIndex = 0
        Me.gbPriceList.TabStop = False
        Me.gbPriceList.Text = "Price List"
        '
        'txtPriceListDesc
        '
        Me.txtPriceListDesc.BackColor = System.Drawing.Color.Pink
        Me.txtPriceListDesc.Location = New System.Drawing.Point(201, 19)
        Me.txtPriceListDesc.MaxLength = 50
        Me.txtPriceListDesc.Name = "txtPriceListDesc"
        Me.txtPriceListDesc.Size = New System.Drawing.Size(260, 21)
        Me.txtPriceListDesc.TabIndex = 2
        Me.txtPriceListDesc.Text = "txtPriceListDesc"
        '
        'txtPriceListNo
        '
        Me.txtPriceListNo.BackColor = System.Drawing.Color.Pink
        Me.txtPriceListNo.Location = New System.Drawing.Point(98, 20)
        Me.txtPriceListNo.MaxLength = 10
        Me.txtPriceListNo.Name = "txtPriceListNo"
        Me.txtPriceListNo.Size = New System.Drawing.Size(70, 21)
        Me.txtPriceListNo.TabIndex = 0
        Me.txtPriceListNo.Text = "9090909087"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Price List No. :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnGroupLookup
        '
        Me.btnGroupLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGroupLookup.ImageIndex = 0
        Me.btnGroupLookup.ImageList = Me.ImageList1
        Me.btnGroupLookup.Location = New System.Drawing.Point(174, 20)
        Me.btnGroupLookup.Name = "btnGroupLookup"
        Me.btnGroupLookup.Size = New System.Drawing.Size(21, 21)
        Me.btnGroupLookup.TabIndex = 1
        Me.btnGroupLookup.TabStop = False
        '
        'btnEditPriceList
        '
        Me.btnEditPriceList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditPriceList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditPriceList.Location = New System.Drawing.Point(14, 3)
        Me.btnEditPriceList.Name = "btnEditPriceList"
        Me.btnEditPriceList.Size = New System.Drawing.Size(90, 30)
        Me.btnEditPriceList.TabIndex = 3
        Me.btnEditPriceList.TabStop = False
        Me.btnEditPriceList.Text = "Edit Item"
        '
        'tlpPriceList
        '
        Me.tlpPriceList.ColumnCount = 3
        Me.tlpPriceList.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 448.0!))
        Me.tlpPriceList.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.tlpPriceList.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPriceList.Controls.Add(Me.dgShowProduct, 0, 0)
        Me.tlpPriceList.Controls.Add(Me.dgShowUnit, 1, 0)
        Me.tlpPriceList.Controls.Add(Me.Panel2, 2, 0)
        Me.tlpPriceList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPriceList.Location = New System.Drawing.Point(0, 317)
        Me.tlpPriceList.Name = "tlpPriceList"
        Me.tlpPriceList.RowCount = 2
        Me.tlpPriceList.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPriceList.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPriceList.Size = New System.Drawing.Size(991, 232)
        Me.tlpPriceList.TabIndex = 1
        '
        'dgShowProduct
        '
        Me.dgShowProduct.AllowUserToAddRows = False
        Me.dgShowProduct.AllowUserToDeleteRows = False
        Me.dgShowProduct.AllowUserToResizeRows = False
        Me.dgShowProduct.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgShowProduct.ColumnHeadersHeight = 20
        Me.dgShowProduct.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgShowProduct.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColItemCode, Me.ColItemDesc, Me.ColUnitVat})
        Me.dgShowProduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgShowProduct.Location = New System.Drawing.Point(3, 3)
        Me.dgShowProduct.MultiSelect = False
        Me.dgShowProduct.Name = "dgShowProduct"
        Me.dgShowProduct.ReadOnly = True
        Me.dgShowProduct.RowHeadersWidth = 30
        Me.dgShowProduct.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgShowProduct.RowTemplate.Height = 18
        Me.dgShowProduct.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgShowProduct.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgShowProduct.ShowEditingIcon = False
        Me.dgShowProduct.Size = New System.Drawing.Size(442, 206)
        Me.dgShowProduct.TabIndex = 0
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "Item Code"
        Me.ColItemCode.MinimumWidth = 20
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        '
        'ColItemDesc
        '
        Me.ColItemDesc.DataPropertyName = "ItemDesc"
        Me.ColItemDesc.HeaderText = "Item Name"
        Me.ColItemDesc.MinimumWidth = 20
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 250
        '
        'ColUnitVat
        '
        Me.ColUnitVat.DataPropertyName = "UnitVat"
        Me.ColUnitVat.HeaderText = "Vat"
        Me.ColUnitVat.Name = "ColUnitVat"
        Me.ColUnitVat.ReadOnly = True
        Me.ColUnitVat.Width = 130
        '
        'dgShowUnit
        '
        Me.dgShowUnit.AllowUserToAddRows = False
        Me.dgShowUnit.AllowUserToDeleteRows = False
        Me.dgShowUnit.AllowUserToResizeRows = False
        Me.dgShowUnit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgShowUnit.ColumnHeadersHeight = 20
        Me.dgShowUnit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgShowUnit.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColItemCode3, Me.ColUnitCode, Me.ColUnitName, Me.ColUnitFactor, Me.ColStandardPrice, Me.ColUnitPrice, Me.ColUnitVat3})
        Me.dgShowUnit.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgShowUnit.Location = New System.Drawing.Point(451, 3)
        Me.dgShowUnit.Name = "dgShowUnit"
        Me.dgShowUnit.ReadOnly = True
        Me.dgShowUnit.RowHeadersWidth = 20
        Me.dgShowUnit.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgShowUnit.RowTemplate.Height = 18
        Me.dgShowUnit.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgShowUnit.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgShowUnit.ShowEditingIcon = False
        Me.dgShowUnit.Size = New System.Drawing.Size(344, 126)
        Me.dgShowUnit.TabIndex = 13
        '
        'ColItemCode3
        '
        Me.ColItemCode3.DataPropertyName = "ItemCode"
        Me.ColItemCode3.HeaderText = "ItemCode"
        Me.ColItemCode3.Name = "ColItemCode3"
        Me.ColItemCode3.ReadOnly = True
        Me.ColItemCode3.Visible = False
        '
        'ColUnitCode
        '
        Me.ColUnitCode.DataPropertyName = "UnitCode"
        Me.ColUnitCode.HeaderText = "UnitCode"
        Me.ColUnitCode.MinimumWidth = 10
        Me.ColUnitCode.Name = "ColUnitCode"
        Me.ColUnitCode.ReadOnly = True
        Me.ColUnitCode.Visible = False
        Me.ColUnitCode.Width = 90
        '
        'ColUnitName
        '
        Me.ColUnitName.DataPropertyName = "UnitName"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ColUnitName.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColUnitName.HeaderText = "Unit Name"
        Me.ColUnitName.MinimumWidth = 20
        Me.ColUnitName.Name = "ColUnitName"
        Me.ColUnitName.ReadOnly = True
        Me.ColUnitName.Width = 80
        '
        'ColUnitFactor
        '
        Me.ColUnitFactor.DataPropertyName = "UnitFactor"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColUnitFactor.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColUnitFactor.HeaderText = "Unit Factor"
        Me.ColUnitFactor.MinimumWidth = 20
        Me.ColUnitFactor.Name = "ColUnitFactor"
        Me.ColUnitFactor.ReadOnly = True
        Me.ColUnitFactor.Width = 70
        '
        'ColStandardPrice
        '
        Me.ColStandardPrice.DataPropertyName = "StandardPrice"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "#,##0.00####"
        DataGridViewCellStyle7.NullValue = "0.00"
        Me.ColStandardPrice.DefaultCellStyle = DataGridViewCellStyle7
        Me.ColStandardPrice.HeaderText = "Standard Price"
        Me.ColStandardPrice.MinimumWidth = 20
        Me.ColStandardPrice.Name = "ColStandardPrice"
        Me.ColStandardPrice.ReadOnly = True
        Me.ColStandardPrice.Width = 90
        '
        'ColUnitPrice
        '
        Me.ColUnitPrice.DataPropertyName = "UnitPrice"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "#,##0.00####"
        DataGridViewCellStyle8.NullValue = "0.00"
        Me.ColUnitPrice.DefaultCellStyle = DataGridViewCellStyle8
        Me.ColUnitPrice.HeaderText = "Unit Price"
        Me.ColUnitPrice.MinimumWidth = 20
        Me.ColUnitPrice.Name = "ColUnitPrice"
        Me.ColUnitPrice.ReadOnly = True
        Me.ColUnitPrice.Width = 80
        '
        'ColUnitVat3
        '
        Me.ColUnitVat3.DataPropertyName = "UnitVat"
        Me.ColUnitVat3.HeaderText = "Vat"
        Me.ColUnitVat3.Name = "ColUnitVat3"
        Me.ColUnitVat3.ReadOnly = True
        Me.ColUnitVat3.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnDelPrice)
        Me.Panel2.Controls.Add(Me.btnEditPriceList)
        Me.Panel2.Location = New System.Drawing.Point(801, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(179, 206)
        Me.Panel2.TabIndex = 14
        '
        'btnDelPrice
        '
        Me.btnDelPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelPrice.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelPrice.Location = New System.Drawing.Point(14, 39)
        Me.btnDelPrice.Name = "btnDelPrice"
        Me.btnDelPrice.Size = New System.Drawing.Size(90, 30)
        Me.btnDelPrice.TabIndex = 4
        Me.btnDelPrice.TabStop = False
        Me.btnDelPrice.Text = "Remove Item"
        '
        'frmGroupPriceList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(991, 549)
        Me.Controls.Add(Me.tlpPriceList)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGroupPriceList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Price List Group"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.gboxEffectiveDate.ResumeLayout(False)
        Me.gbxPRReq.ResumeLayout(False)
        Me.gbxPRReq.PerformLayout()
        Me.gbPriceListDetail.ResumeLayout(False)
        Me.gbPriceListDetail.PerformLayout()
        Me.pnlUnit.ResumeLayout(False)
        Me.pnlUnit.PerformLayout()
        CType(Me.dgUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPriceList.ResumeLayout(False)
        Me.gbPriceList.PerformLayout()
        Me.tlpPriceList.ResumeLayout(False)
        CType(Me.dgShowProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgShowUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gbPriceList As System.Windows.Forms.GroupBox
    Friend WithEvents txtPriceListNo As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gbPriceListDetail As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lbDescription As System.Windows.Forms.Label
    Friend WithEvents btnAddPriceList As System.Windows.Forms.Button
    Friend WithEvents btnEditPriceList As System.Windows.Forms.Button
    Friend WithEvents btnCodeLookup As System.Windows.Forms.Button
    Friend WithEvents txtPriceListDesc As System.Windows.Forms.TextBox
    Friend WithEvents btnGroupLookup As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tlpPriceList As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblUnitFactor As System.Windows.Forms.Label
    Friend WithEvents txtUnitPrice As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteUnit As System.Windows.Forms.Button
    Friend WithEvents btnAddUnit As System.Windows.Forms.Button
    Friend WithEvents cboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dgShowProduct As System.Windows.Forms.DataGridView
    Friend WithEvents dgUnit As System.Windows.Forms.DataGridView
    Friend WithEvents lblStandardPrice As System.Windows.Forms.Label
    Friend WithEvents btnViewCustomer As System.Windows.Forms.Button
    Friend WithEvents pnlUnit As System.Windows.Forms.Panel
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbxPRReq As System.Windows.Forms.GroupBox
    Friend WithEvents chbUsePriceRequest As System.Windows.Forms.CheckBox
    Friend WithEvents txtUnitVat As System.Windows.Forms.TextBox
    Friend WithEvents LabelVat As System.Windows.Forms.Label
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitVat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button_SelectCust As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnDelPrice As System.Windows.Forms.Button
    Friend WithEvents btnEditUnit As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents ColUnitCode1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitName1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitFactor1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColStandardPrice1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitPrice1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemCode3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColStandardPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitVat3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gboxEffectiveDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkAlway As System.Windows.Forms.CheckBox
    Friend WithEvents dgShowUnit As System.Windows.Forms.DataGridView
End Class
