Partial Class frmComboSet_Wizard
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComboSet_Wizard))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.xcpName = New SteepValley.Windows.Forms.XPCaption()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlDetailFree = New System.Windows.Forms.Panel()
        Me.gbDiscount = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtDiscountBaht = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rdoAvgByQty1 = New System.Windows.Forms.RadioButton()
        Me.rdoAvgByAmt1 = New System.Windows.Forms.RadioButton()
        Me.rdoFreeProduct = New System.Windows.Forms.RadioButton()
        Me.rdoDiscount = New System.Windows.Forms.RadioButton()
        Me.gbFree = New System.Windows.Forms.GroupBox()
        Me.gbFreeItem = New System.Windows.Forms.GroupBox()
        Me.txtFreeGLAccount4 = New System.Windows.Forms.TextBox()
        Me.txtFreeGLAccount3 = New System.Windows.Forms.TextBox()
        Me.txtFreeGLAccount2 = New System.Windows.Forms.TextBox()
        Me.txtFreeGLAccount1 = New System.Windows.Forms.TextBox()
        Me.cboFreeUnit4 = New System.Windows.Forms.ComboBox()
        Me.lblFreeDesc4 = New System.Windows.Forms.Label()
        Me.btnLookupFreeCode4 = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFreeCode4 = New System.Windows.Forms.TextBox()
        Me.txtFreeQty4 = New System.Windows.Forms.TextBox()
        Me.cboFreeUnit3 = New System.Windows.Forms.ComboBox()
        Me.lblFreeDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupFreeCode3 = New System.Windows.Forms.Button()
        Me.txtFreeCode3 = New System.Windows.Forms.TextBox()
        Me.txtFreeQty3 = New System.Windows.Forms.TextBox()
        Me.cboFreeUnit2 = New System.Windows.Forms.ComboBox()
        Me.lblFreeDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupFreeCode2 = New System.Windows.Forms.Button()
        Me.txtFreeCode2 = New System.Windows.Forms.TextBox()
        Me.txtFreeQty2 = New System.Windows.Forms.TextBox()
        Me.cboFreeUnit1 = New System.Windows.Forms.ComboBox()
        Me.lblFreeDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupFreeCode1 = New System.Windows.Forms.Button()
        Me.txtFreeCode1 = New System.Windows.Forms.TextBox()
        Me.txtFreeQty1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.chbFreeGroup = New System.Windows.Forms.CheckBox()
        Me.gbFreeGroup = New System.Windows.Forms.GroupBox()
        Me.btnFreeGroupLookup = New System.Windows.Forms.Button()
        Me.btnEditGroupFree = New System.Windows.Forms.Button()
        Me.btnNewGroupFree = New System.Windows.Forms.Button()
        Me.txtFreeGLAccount = New System.Windows.Forms.TextBox()
        Me.lblFreeDesc = New System.Windows.Forms.Label()
        Me.txtFreeCode = New System.Windows.Forms.TextBox()
        Me.txtFreeQty = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pnlSummaryDefault = New System.Windows.Forms.Panel()
        Me.gbDiscountView = New System.Windows.Forms.GroupBox()
        Me.lblAvgDiscountBy = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDiscountBaht = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnAttribute = New System.Windows.Forms.Button()
        Me.btnApproved = New System.Windows.Forms.Button()
        Me.lblFree4 = New System.Windows.Forms.Label()
        Me.lblFree3 = New System.Windows.Forms.Label()
        Me.lblFree2 = New System.Windows.Forms.Label()
        Me.lblFree1 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblFreeByGroupItem = New System.Windows.Forms.Label()
        Me.dgSummary = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblEffectiveDate = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblCSetDesc = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblCSetNo = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlDetailGroup = New System.Windows.Forms.Panel()
        Me.pnlGroup = New System.Windows.Forms.Panel()
        Me.lblMinimumSKU = New System.Windows.Forms.Label()
        Me.btnLookupGroup = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnNewGroup = New System.Windows.Forms.Button()
        Me.pnlQtyPerSet = New System.Windows.Forms.Panel()
        Me.lblQtyPerSetUnit = New System.Windows.Forms.Label()
        Me.txtQtyPerSet = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnEditGroup = New System.Windows.Forms.Button()
        Me.btnAddAndEdit = New System.Windows.Forms.Button()
        Me.txtGroupCode = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dgDetail = New System.Windows.Forms.DataGridView()
        Me.ColGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColQtyPerSet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.txtMaximumSet = New System.Windows.Forms.TextBox()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gboxEffectiveDate = New System.Windows.Forms.GroupBox()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker()
        Me.chbAlway = New System.Windows.Forms.CheckBox()
        Me.chbMaximumSet = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtCSetNo = New System.Windows.Forms.TextBox()
        Me.txtCSetDesc = New System.Windows.Forms.TextBox()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnFinish = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.xpcStep = New SteepValley.Windows.Forms.XPCaption()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.pnlMain.SuspendLayout()
        Me.pnlDetailFree.SuspendLayout()
        Me.gbDiscount.SuspendLayout()
        Me.gbFree.SuspendLayout()
        Me.gbFreeItem.SuspendLayout()
        Me.gbFreeGroup.SuspendLayout()
        Me.pnlSummaryDefault.SuspendLayout()
        Me.gbDiscountView.SuspendLayout()
        CType(Me.dgSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDetailGroup.SuspendLayout()
        Me.pnlGroup.SuspendLayout()
        Me.pnlQtyPerSet.SuspendLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        Me.gboxEffectiveDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'xcpName
        '
        Me.xcpName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xcpName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xcpName.Location = New System.Drawing.Point(0, 0)
        Me.xcpName.Name = "xcpName"
        Me.xcpName.Size = New System.Drawing.Size(694, 30)
        Me.xcpName.TabIndex = 38
        Me.xcpName.Text = "Setup Combo Set Promotion"
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.pnlSummaryDefault)
        Me.pnlMain.Controls.Add(Me.pnlDetailGroup)
        Me.pnlMain.Controls.Add(Me.pnlHeader)
        Me.pnlMain.Controls.Add(Me.pnlDetailFree)
        Me.pnlMain.Location = New System.Drawing.Point(12, 36)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(670, 397)
        Me.pnlMain.TabIndex = 39
        '
        'pnlDetailFree
        '
        Me.pnlDetailFree.Controls.Add(Me.gbDiscount)
        Me.pnlDetailFree.Controls.Add(Me.rdoFreeProduct)
        Me.pnlDetailFree.Controls.Add(Me.rdoDiscount)
        Me.pnlDetailFree.Controls.Add(Me.gbFree)
        Me.pnlDetailFree.Location = New System.Drawing.Point(0, 0)
        Me.pnlDetailFree.Name = "pnlDetailFree"
        Me.pnlDetailFree.Size = New System.Drawing.Size(668, 395)
        Me.pnlDetailFree.TabIndex = 41
        '
        'gbDiscount
        '
        Me.gbDiscount.Controls.Add(Me.Label17)
        Me.gbDiscount.Controls.Add(Me.Panel1)
        Me.gbDiscount.Controls.Add(Me.txtDiscountBaht)
        Me.gbDiscount.Controls.Add(Me.Label9)
        Me.gbDiscount.Controls.Add(Me.rdoAvgByQty1)
        Me.gbDiscount.Controls.Add(Me.rdoAvgByAmt1)
        Me.gbDiscount.Location = New System.Drawing.Point(7, 40)
        Me.gbDiscount.Name = "gbDiscount"
        Me.gbDiscount.Size = New System.Drawing.Size(657, 45)
        Me.gbDiscount.TabIndex = 84
        Me.gbDiscount.TabStop = False
        Me.gbDiscount.Text = "Discount"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(317, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 13)
        Me.Label17.TabIndex = 88
        Me.Label17.Text = "Average Discount By"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Location = New System.Drawing.Point(280, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2, 35)
        Me.Panel1.TabIndex = 87
        '
        'txtDiscountBaht
        '
        Me.txtDiscountBaht.Location = New System.Drawing.Point(98, 17)
        Me.txtDiscountBaht.Name = "txtDiscountBaht"
        Me.txtDiscountBaht.Size = New System.Drawing.Size(100, 21)
        Me.txtDiscountBaht.TabIndex = 86
        Me.txtDiscountBaht.Text = "TextBox1"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 13)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "Discount (Baht)"
        '
        'rdoAvgByQty1
        '
        Me.rdoAvgByQty1.AutoSize = True
        Me.rdoAvgByQty1.Location = New System.Drawing.Point(434, 18)
        Me.rdoAvgByQty1.Name = "rdoAvgByQty1"
        Me.rdoAvgByQty1.Size = New System.Drawing.Size(67, 17)
        Me.rdoAvgByQty1.TabIndex = 1
        Me.rdoAvgByQty1.TabStop = True
        Me.rdoAvgByQty1.Text = "Quantity"
        Me.rdoAvgByQty1.UseVisualStyleBackColor = True
        '
        'rdoAvgByAmt1
        '
        Me.rdoAvgByAmt1.AutoSize = True
        Me.rdoAvgByAmt1.Location = New System.Drawing.Point(521, 18)
        Me.rdoAvgByAmt1.Name = "rdoAvgByAmt1"
        Me.rdoAvgByAmt1.Size = New System.Drawing.Size(62, 17)
        Me.rdoAvgByAmt1.TabIndex = 0
        Me.rdoAvgByAmt1.TabStop = True
        Me.rdoAvgByAmt1.Text = "Amount"
        Me.rdoAvgByAmt1.UseVisualStyleBackColor = True
        '
        'rdoFreeProduct
        '
        Me.rdoFreeProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rdoFreeProduct.Location = New System.Drawing.Point(192, 8)
        Me.rdoFreeProduct.Name = "rdoFreeProduct"
        Me.rdoFreeProduct.Size = New System.Drawing.Size(144, 24)
        Me.rdoFreeProduct.TabIndex = 52
        Me.rdoFreeProduct.TabStop = True
        Me.rdoFreeProduct.Text = "Free Product"
        Me.rdoFreeProduct.UseVisualStyleBackColor = False
        '
        'rdoDiscount
        '
        Me.rdoDiscount.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rdoDiscount.Location = New System.Drawing.Point(40, 8)
        Me.rdoDiscount.Name = "rdoDiscount"
        Me.rdoDiscount.Size = New System.Drawing.Size(144, 24)
        Me.rdoDiscount.TabIndex = 51
        Me.rdoDiscount.TabStop = True
        Me.rdoDiscount.Text = "Discount Amount"
        Me.rdoDiscount.UseVisualStyleBackColor = False
        '
        'gbFree
        '
        Me.gbFree.Controls.Add(Me.gbFreeItem)
        Me.gbFree.Controls.Add(Me.chbFreeGroup)
        Me.gbFree.Controls.Add(Me.gbFreeGroup)
        Me.gbFree.Location = New System.Drawing.Point(0, 96)
        Me.gbFree.Name = "gbFree"
        Me.gbFree.Size = New System.Drawing.Size(664, 288)
        Me.gbFree.TabIndex = 50
        Me.gbFree.TabStop = False
        Me.gbFree.Text = "Free Product"
        '
        'gbFreeItem
        '
        Me.gbFreeItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbFreeItem.Controls.Add(Me.txtFreeGLAccount4)
        Me.gbFreeItem.Controls.Add(Me.txtFreeGLAccount3)
        Me.gbFreeItem.Controls.Add(Me.txtFreeGLAccount2)
        Me.gbFreeItem.Controls.Add(Me.txtFreeGLAccount1)
        Me.gbFreeItem.Controls.Add(Me.cboFreeUnit4)
        Me.gbFreeItem.Controls.Add(Me.lblFreeDesc4)
        Me.gbFreeItem.Controls.Add(Me.btnLookupFreeCode4)
        Me.gbFreeItem.Controls.Add(Me.txtFreeCode4)
        Me.gbFreeItem.Controls.Add(Me.txtFreeQty4)
        Me.gbFreeItem.Controls.Add(Me.cboFreeUnit3)
        Me.gbFreeItem.Controls.Add(Me.lblFreeDesc3)
        Me.gbFreeItem.Controls.Add(Me.btnLookupFreeCode3)
        Me.gbFreeItem.Controls.Add(Me.txtFreeCode3)
        Me.gbFreeItem.Controls.Add(Me.txtFreeQty3)
        Me.gbFreeItem.Controls.Add(Me.cboFreeUnit2)
        Me.gbFreeItem.Controls.Add(Me.lblFreeDesc2)
        Me.gbFreeItem.Controls.Add(Me.btnLookupFreeCode2)
        Me.gbFreeItem.Controls.Add(Me.txtFreeCode2)
        Me.gbFreeItem.Controls.Add(Me.txtFreeQty2)
        Me.gbFreeItem.Controls.Add(Me.cboFreeUnit1)
        Me.gbFreeItem.Controls.Add(Me.lblFreeDesc1)
        Me.gbFreeItem.Controls.Add(Me.btnLookupFreeCode1)
        Me.gbFreeItem.Controls.Add(Me.txtFreeCode1)
        Me.gbFreeItem.Controls.Add(Me.txtFreeQty1)
        Me.gbFreeItem.Controls.Add(Me.Label6)
        Me.gbFreeItem.Controls.Add(Me.Label19)
        Me.gbFreeItem.Controls.Add(Me.Label5)
        Me.gbFreeItem.Controls.Add(Me.Label25)
        Me.gbFreeItem.Controls.Add(Me.Label29)
        Me.gbFreeItem.Location = New System.Drawing.Point(8, 40)
        Me.gbFreeItem.Name = "gbFreeItem"
        Me.gbFreeItem.Size = New System.Drawing.Size(650, 150)
        Me.gbFreeItem.TabIndex = 47
        Me.gbFreeItem.TabStop = False
        Me.gbFreeItem.Text = "Free By Item"
        '
        'txtFreeGLAccount4
        '
        Me.txtFreeGLAccount4.Location = New System.Drawing.Point(537, 113)
        Me.txtFreeGLAccount4.Name = "txtFreeGLAccount4"
        Me.txtFreeGLAccount4.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGLAccount4.TabIndex = 28
        Me.txtFreeGLAccount4.Text = "txtFreeGLAccount4"
        '
        'txtFreeGLAccount3
        '
        Me.txtFreeGLAccount3.Location = New System.Drawing.Point(537, 86)
        Me.txtFreeGLAccount3.Name = "txtFreeGLAccount3"
        Me.txtFreeGLAccount3.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGLAccount3.TabIndex = 22
        Me.txtFreeGLAccount3.Text = "txtFreeGLAccount3"
        '
        'txtFreeGLAccount2
        '
        Me.txtFreeGLAccount2.Location = New System.Drawing.Point(537, 59)
        Me.txtFreeGLAccount2.Name = "txtFreeGLAccount2"
        Me.txtFreeGLAccount2.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGLAccount2.TabIndex = 16
        Me.txtFreeGLAccount2.Text = "txtFreeGLAccount2"
        '
        'txtFreeGLAccount1
        '
        Me.txtFreeGLAccount1.Location = New System.Drawing.Point(537, 32)
        Me.txtFreeGLAccount1.Name = "txtFreeGLAccount1"
        Me.txtFreeGLAccount1.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGLAccount1.TabIndex = 10
        Me.txtFreeGLAccount1.Text = "txtFreeGLAccount1"
        '
        'cboFreeUnit4
        '
        Me.cboFreeUnit4.FormattingEnabled = True
        Me.cboFreeUnit4.Location = New System.Drawing.Point(451, 113)
        Me.cboFreeUnit4.Name = "cboFreeUnit4"
        Me.cboFreeUnit4.Size = New System.Drawing.Size(80, 21)
        Me.cboFreeUnit4.TabIndex = 27
        '
        'lblFreeDesc4
        '
        Me.lblFreeDesc4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFreeDesc4.Location = New System.Drawing.Point(137, 113)
        Me.lblFreeDesc4.Name = "lblFreeDesc4"
        Me.lblFreeDesc4.Size = New System.Drawing.Size(256, 20)
        Me.lblFreeDesc4.TabIndex = 25
        Me.lblFreeDesc4.Text = "lblFreeDesc4"
        Me.lblFreeDesc4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreeCode4
        '
        Me.btnLookupFreeCode4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreeCode4.ImageIndex = 0
        Me.btnLookupFreeCode4.ImageList = Me.ImageList1
        Me.btnLookupFreeCode4.Location = New System.Drawing.Point(109, 113)
        Me.btnLookupFreeCode4.Name = "btnLookupFreeCode4"
        Me.btnLookupFreeCode4.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreeCode4.TabIndex = 24
        Me.btnLookupFreeCode4.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'txtFreeCode4
        '
        Me.txtFreeCode4.Location = New System.Drawing.Point(3, 114)
        Me.txtFreeCode4.Name = "txtFreeCode4"
        Me.txtFreeCode4.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeCode4.TabIndex = 23
        Me.txtFreeCode4.Text = "txtFreeCode4"
        '
        'txtFreeQty4
        '
        Me.txtFreeQty4.Location = New System.Drawing.Point(399, 113)
        Me.txtFreeQty4.Name = "txtFreeQty4"
        Me.txtFreeQty4.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeQty4.TabIndex = 26
        Me.txtFreeQty4.Text = "txtFreeQty4"
        '
        'cboFreeUnit3
        '
        Me.cboFreeUnit3.FormattingEnabled = True
        Me.cboFreeUnit3.Location = New System.Drawing.Point(451, 86)
        Me.cboFreeUnit3.Name = "cboFreeUnit3"
        Me.cboFreeUnit3.Size = New System.Drawing.Size(80, 21)
        Me.cboFreeUnit3.TabIndex = 21
        '
        'lblFreeDesc3
        '
        Me.lblFreeDesc3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFreeDesc3.Location = New System.Drawing.Point(137, 86)
        Me.lblFreeDesc3.Name = "lblFreeDesc3"
        Me.lblFreeDesc3.Size = New System.Drawing.Size(256, 20)
        Me.lblFreeDesc3.TabIndex = 19
        Me.lblFreeDesc3.Text = "lblFreeDesc3"
        Me.lblFreeDesc3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreeCode3
        '
        Me.btnLookupFreeCode3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreeCode3.ImageIndex = 0
        Me.btnLookupFreeCode3.ImageList = Me.ImageList1
        Me.btnLookupFreeCode3.Location = New System.Drawing.Point(109, 86)
        Me.btnLookupFreeCode3.Name = "btnLookupFreeCode3"
        Me.btnLookupFreeCode3.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreeCode3.TabIndex = 18
        Me.btnLookupFreeCode3.TabStop = False
        '
        'txtFreeCode3
        '
        Me.txtFreeCode3.Location = New System.Drawing.Point(3, 87)
        Me.txtFreeCode3.Name = "txtFreeCode3"
        Me.txtFreeCode3.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeCode3.TabIndex = 17
        Me.txtFreeCode3.Text = "txtFreeCode3"
        '
        'txtFreeQty3
        '
        Me.txtFreeQty3.Location = New System.Drawing.Point(399, 86)
        Me.txtFreeQty3.Name = "txtFreeQty3"
        Me.txtFreeQty3.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeQty3.TabIndex = 20
        Me.txtFreeQty3.Text = "txtFreeQty3"
        '
        'cboFreeUnit2
        '
        Me.cboFreeUnit2.FormattingEnabled = True
        Me.cboFreeUnit2.Location = New System.Drawing.Point(451, 59)
        Me.cboFreeUnit2.Name = "cboFreeUnit2"
        Me.cboFreeUnit2.Size = New System.Drawing.Size(80, 21)
        Me.cboFreeUnit2.TabIndex = 15
        '
        'lblFreeDesc2
        '
        Me.lblFreeDesc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFreeDesc2.Location = New System.Drawing.Point(137, 59)
        Me.lblFreeDesc2.Name = "lblFreeDesc2"
        Me.lblFreeDesc2.Size = New System.Drawing.Size(256, 20)
        Me.lblFreeDesc2.TabIndex = 13
        Me.lblFreeDesc2.Text = "lblFreeDesc2"
        Me.lblFreeDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreeCode2
        '
        Me.btnLookupFreeCode2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreeCode2.ImageIndex = 0
        Me.btnLookupFreeCode2.ImageList = Me.ImageList1
        Me.btnLookupFreeCode2.Location = New System.Drawing.Point(109, 59)
        Me.btnLookupFreeCode2.Name = "btnLookupFreeCode2"
        Me.btnLookupFreeCode2.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreeCode2.TabIndex = 12
        Me.btnLookupFreeCode2.TabStop = False
        '
        'txtFreeCode2
        '
        Me.txtFreeCode2.Location = New System.Drawing.Point(3, 60)
        Me.txtFreeCode2.Name = "txtFreeCode2"
        Me.txtFreeCode2.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeCode2.TabIndex = 11
        Me.txtFreeCode2.Text = "txtFreeCode2"
        '
        'txtFreeQty2
        '
        Me.txtFreeQty2.Location = New System.Drawing.Point(399, 59)
        Me.txtFreeQty2.Name = "txtFreeQty2"
        Me.txtFreeQty2.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeQty2.TabIndex = 14
        Me.txtFreeQty2.Text = "txtFreeQty2"
        '
        'cboFreeUnit1
        '
        Me.cboFreeUnit1.FormattingEnabled = True
        Me.cboFreeUnit1.Location = New System.Drawing.Point(451, 32)
        Me.cboFreeUnit1.Name = "cboFreeUnit1"
        Me.cboFreeUnit1.Size = New System.Drawing.Size(80, 21)
        Me.cboFreeUnit1.TabIndex = 9
        '
        'lblFreeDesc1
        '
        Me.lblFreeDesc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFreeDesc1.Location = New System.Drawing.Point(137, 32)
        Me.lblFreeDesc1.Name = "lblFreeDesc1"
        Me.lblFreeDesc1.Size = New System.Drawing.Size(256, 20)
        Me.lblFreeDesc1.TabIndex = 7
        Me.lblFreeDesc1.Text = "lblFreeDesc1"
        Me.lblFreeDesc1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreeCode1
        '
        Me.btnLookupFreeCode1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreeCode1.ImageIndex = 0
        Me.btnLookupFreeCode1.ImageList = Me.ImageList1
        Me.btnLookupFreeCode1.Location = New System.Drawing.Point(109, 32)
        Me.btnLookupFreeCode1.Name = "btnLookupFreeCode1"
        Me.btnLookupFreeCode1.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreeCode1.TabIndex = 6
        Me.btnLookupFreeCode1.TabStop = False
        '
        'txtFreeCode1
        '
        Me.txtFreeCode1.Location = New System.Drawing.Point(3, 33)
        Me.txtFreeCode1.Name = "txtFreeCode1"
        Me.txtFreeCode1.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeCode1.TabIndex = 5
        Me.txtFreeCode1.Text = "txtFreeCode1"
        '
        'txtFreeQty1
        '
        Me.txtFreeQty1.Location = New System.Drawing.Point(399, 32)
        Me.txtFreeQty1.Name = "txtFreeQty1"
        Me.txtFreeQty1.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeQty1.TabIndex = 8
        Me.txtFreeQty1.Text = "txtFreeQty1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(140, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Description"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(540, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(61, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "GL Account"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(451, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Unit"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 17)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(57, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Item Code"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(396, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(49, 13)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "Quantity"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chbFreeGroup
        '
        Me.chbFreeGroup.AutoSize = True
        Me.chbFreeGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbFreeGroup.ForeColor = System.Drawing.Color.Red
        Me.chbFreeGroup.Location = New System.Drawing.Point(8, 17)
        Me.chbFreeGroup.Name = "chbFreeGroup"
        Me.chbFreeGroup.Size = New System.Drawing.Size(129, 17)
        Me.chbFreeGroup.TabIndex = 46
        Me.chbFreeGroup.Text = "Use Free By Group"
        Me.chbFreeGroup.UseVisualStyleBackColor = True
        '
        'gbFreeGroup
        '
        Me.gbFreeGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbFreeGroup.Controls.Add(Me.btnFreeGroupLookup)
        Me.gbFreeGroup.Controls.Add(Me.btnEditGroupFree)
        Me.gbFreeGroup.Controls.Add(Me.btnNewGroupFree)
        Me.gbFreeGroup.Controls.Add(Me.txtFreeGLAccount)
        Me.gbFreeGroup.Controls.Add(Me.lblFreeDesc)
        Me.gbFreeGroup.Controls.Add(Me.txtFreeCode)
        Me.gbFreeGroup.Controls.Add(Me.txtFreeQty)
        Me.gbFreeGroup.Controls.Add(Me.Label1)
        Me.gbFreeGroup.Controls.Add(Me.Label8)
        Me.gbFreeGroup.Controls.Add(Me.Label11)
        Me.gbFreeGroup.Controls.Add(Me.Label12)
        Me.gbFreeGroup.Location = New System.Drawing.Point(8, 196)
        Me.gbFreeGroup.Name = "gbFreeGroup"
        Me.gbFreeGroup.Size = New System.Drawing.Size(650, 90)
        Me.gbFreeGroup.TabIndex = 48
        Me.gbFreeGroup.TabStop = False
        Me.gbFreeGroup.Text = "Free By Group"
        '
        'btnFreeGroupLookup
        '
        Me.btnFreeGroupLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFreeGroupLookup.ImageIndex = 0
        Me.btnFreeGroupLookup.ImageList = Me.ImageList1
        Me.btnFreeGroupLookup.Location = New System.Drawing.Point(109, 32)
        Me.btnFreeGroupLookup.Name = "btnFreeGroupLookup"
        Me.btnFreeGroupLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnFreeGroupLookup.TabIndex = 26
        Me.btnFreeGroupLookup.TabStop = False
        '
        'btnEditGroupFree
        '
        Me.btnEditGroupFree.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEditGroupFree.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEditGroupFree.Location = New System.Drawing.Point(109, 57)
        Me.btnEditGroupFree.Name = "btnEditGroupFree"
        Me.btnEditGroupFree.Size = New System.Drawing.Size(100, 24)
        Me.btnEditGroupFree.TabIndex = 24
        Me.btnEditGroupFree.TabStop = False
        Me.btnEditGroupFree.Text = "Edit Group"
        '
        'btnNewGroupFree
        '
        Me.btnNewGroupFree.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNewGroupFree.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNewGroupFree.Location = New System.Drawing.Point(3, 57)
        Me.btnNewGroupFree.Name = "btnNewGroupFree"
        Me.btnNewGroupFree.Size = New System.Drawing.Size(100, 24)
        Me.btnNewGroupFree.TabIndex = 23
        Me.btnNewGroupFree.TabStop = False
        Me.btnNewGroupFree.Text = "New Group"
        '
        'txtFreeGLAccount
        '
        Me.txtFreeGLAccount.Location = New System.Drawing.Point(454, 33)
        Me.txtFreeGLAccount.Name = "txtFreeGLAccount"
        Me.txtFreeGLAccount.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGLAccount.TabIndex = 21
        Me.txtFreeGLAccount.Text = "txtFreeGroupGLAccount"
        '
        'lblFreeDesc
        '
        Me.lblFreeDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFreeDesc.Location = New System.Drawing.Point(137, 33)
        Me.lblFreeDesc.Name = "lblFreeDesc"
        Me.lblFreeDesc.Size = New System.Drawing.Size(256, 20)
        Me.lblFreeDesc.TabIndex = 18
        Me.lblFreeDesc.Text = "lblFreeGroupDesc"
        Me.lblFreeDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFreeCode
        '
        Me.txtFreeCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtFreeCode.Location = New System.Drawing.Point(3, 33)
        Me.txtFreeCode.Name = "txtFreeCode"
        Me.txtFreeCode.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeCode.TabIndex = 16
        Me.txtFreeCode.Text = "txtFreeGroupCode"
        '
        'txtFreeQty
        '
        Me.txtFreeQty.BackColor = System.Drawing.SystemColors.Window
        Me.txtFreeQty.Location = New System.Drawing.Point(399, 33)
        Me.txtFreeQty.Name = "txtFreeQty"
        Me.txtFreeQty.Size = New System.Drawing.Size(46, 21)
        Me.txtFreeQty.TabIndex = 19
        Me.txtFreeQty.Text = "txtFreeGroupQty"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(140, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Description"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(457, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "GL Account"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Group Code"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(396, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Quantity"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSummaryDefault
        '
        Me.pnlSummaryDefault.Controls.Add(Me.gbDiscountView)
        Me.pnlSummaryDefault.Controls.Add(Me.btnAttribute)
        Me.pnlSummaryDefault.Controls.Add(Me.btnApproved)
        Me.pnlSummaryDefault.Controls.Add(Me.lblFree4)
        Me.pnlSummaryDefault.Controls.Add(Me.lblFree3)
        Me.pnlSummaryDefault.Controls.Add(Me.lblFree2)
        Me.pnlSummaryDefault.Controls.Add(Me.lblFree1)
        Me.pnlSummaryDefault.Controls.Add(Me.Label28)
        Me.pnlSummaryDefault.Controls.Add(Me.lblFreeByGroupItem)
        Me.pnlSummaryDefault.Controls.Add(Me.dgSummary)
        Me.pnlSummaryDefault.Controls.Add(Me.lblNote)
        Me.pnlSummaryDefault.Controls.Add(Me.Label21)
        Me.pnlSummaryDefault.Controls.Add(Me.lblEffectiveDate)
        Me.pnlSummaryDefault.Controls.Add(Me.Label18)
        Me.pnlSummaryDefault.Controls.Add(Me.lblCSetDesc)
        Me.pnlSummaryDefault.Controls.Add(Me.Label16)
        Me.pnlSummaryDefault.Controls.Add(Me.lblCSetNo)
        Me.pnlSummaryDefault.Controls.Add(Me.Label7)
        Me.pnlSummaryDefault.Location = New System.Drawing.Point(0, 0)
        Me.pnlSummaryDefault.Name = "pnlSummaryDefault"
        Me.pnlSummaryDefault.Size = New System.Drawing.Size(637, 376)
        Me.pnlSummaryDefault.TabIndex = 42
        '
        'gbDiscountView
        '
        Me.gbDiscountView.Controls.Add(Me.lblAvgDiscountBy)
        Me.gbDiscountView.Controls.Add(Me.Label20)
        Me.gbDiscountView.Controls.Add(Me.Panel2)
        Me.gbDiscountView.Controls.Add(Me.lblDiscountBaht)
        Me.gbDiscountView.Controls.Add(Me.Label10)
        Me.gbDiscountView.Location = New System.Drawing.Point(23, 237)
        Me.gbDiscountView.Name = "gbDiscountView"
        Me.gbDiscountView.Size = New System.Drawing.Size(582, 40)
        Me.gbDiscountView.TabIndex = 83
        Me.gbDiscountView.TabStop = False
        Me.gbDiscountView.Text = "Discount"
        '
        'lblAvgDiscountBy
        '
        Me.lblAvgDiscountBy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAvgDiscountBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAvgDiscountBy.Location = New System.Drawing.Point(388, 15)
        Me.lblAvgDiscountBy.Name = "lblAvgDiscountBy"
        Me.lblAvgDiscountBy.Size = New System.Drawing.Size(100, 20)
        Me.lblAvgDiscountBy.TabIndex = 90
        Me.lblAvgDiscountBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(271, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(107, 13)
        Me.Label20.TabIndex = 89
        Me.Label20.Text = "Average Discount By"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel2.Location = New System.Drawing.Point(248, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1, 30)
        Me.Panel2.TabIndex = 88
        '
        'lblDiscountBaht
        '
        Me.lblDiscountBaht.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDiscountBaht.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiscountBaht.Location = New System.Drawing.Point(106, 16)
        Me.lblDiscountBaht.Name = "lblDiscountBaht"
        Me.lblDiscountBaht.Size = New System.Drawing.Size(100, 20)
        Me.lblDiscountBaht.TabIndex = 82
        Me.lblDiscountBaht.Text = "Item or Group"
        Me.lblDiscountBaht.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(22, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 13)
        Me.Label10.TabIndex = 81
        Me.Label10.Text = "Discount (Baht)"
        '
        'btnAttribute
        '
        Me.btnAttribute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAttribute.BackColor = System.Drawing.SystemColors.Control
        Me.btnAttribute.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAttribute.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnAttribute.Location = New System.Drawing.Point(384, 3)
        Me.btnAttribute.Name = "btnAttribute"
        Me.btnAttribute.Size = New System.Drawing.Size(250, 30)
        Me.btnAttribute.TabIndex = 80
        Me.btnAttribute.TabStop = False
        Me.btnAttribute.Text = "Select Customer for Promotion"
        Me.btnAttribute.UseVisualStyleBackColor = False
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.Red
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(211, 10)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 79
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'lblFree4
        '
        Me.lblFree4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFree4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFree4.Location = New System.Drawing.Point(105, 370)
        Me.lblFree4.Name = "lblFree4"
        Me.lblFree4.Size = New System.Drawing.Size(400, 20)
        Me.lblFree4.TabIndex = 78
        Me.lblFree4.Text = "Free 4"
        Me.lblFree4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFree3
        '
        Me.lblFree3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFree3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFree3.Location = New System.Drawing.Point(105, 348)
        Me.lblFree3.Name = "lblFree3"
        Me.lblFree3.Size = New System.Drawing.Size(400, 20)
        Me.lblFree3.TabIndex = 77
        Me.lblFree3.Text = "Free 3"
        Me.lblFree3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFree2
        '
        Me.lblFree2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFree2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFree2.Location = New System.Drawing.Point(105, 326)
        Me.lblFree2.Name = "lblFree2"
        Me.lblFree2.Size = New System.Drawing.Size(400, 20)
        Me.lblFree2.TabIndex = 76
        Me.lblFree2.Text = "Free 2"
        Me.lblFree2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFree1
        '
        Me.lblFree1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFree1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFree1.Location = New System.Drawing.Point(105, 304)
        Me.lblFree1.Name = "lblFree1"
        Me.lblFree1.Size = New System.Drawing.Size(400, 20)
        Me.lblFree1.TabIndex = 75
        Me.lblFree1.Text = "Free 1"
        Me.lblFree1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(6, 281)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(93, 20)
        Me.Label28.TabIndex = 74
        Me.Label28.Text = "Free :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFreeByGroupItem
        '
        Me.lblFreeByGroupItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFreeByGroupItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFreeByGroupItem.Location = New System.Drawing.Point(105, 281)
        Me.lblFreeByGroupItem.Name = "lblFreeByGroupItem"
        Me.lblFreeByGroupItem.Size = New System.Drawing.Size(100, 20)
        Me.lblFreeByGroupItem.TabIndex = 73
        Me.lblFreeByGroupItem.Text = "Item or Group"
        Me.lblFreeByGroupItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgSummary
        '
        Me.dgSummary.AllowUserToAddRows = False
        Me.dgSummary.AllowUserToDeleteRows = False
        Me.dgSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSummary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.dgSummary.Enabled = False
        Me.dgSummary.Location = New System.Drawing.Point(105, 135)
        Me.dgSummary.Name = "dgSummary"
        Me.dgSummary.ReadOnly = True
        Me.dgSummary.RowHeadersVisible = False
        Me.dgSummary.RowHeadersWidth = 30
        Me.dgSummary.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSummary.Size = New System.Drawing.Size(500, 100)
        Me.dgSummary.TabIndex = 49
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "GroupCode"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn1.HeaderText = "Code"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 80
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "GroupDesc"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn2.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 190
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "MinimumSKU"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Minimum SKU"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "QtyPerSet"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn4.HeaderText = "Quantity Per Set"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 120
        '
        'lblNote
        '
        Me.lblNote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNote.Location = New System.Drawing.Point(105, 89)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(400, 40)
        Me.lblNote.TabIndex = 7
        Me.lblNote.Text = "Label20"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(6, 89)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(93, 20)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Note :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEffectiveDate
        '
        Me.lblEffectiveDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEffectiveDate.Location = New System.Drawing.Point(105, 66)
        Me.lblEffectiveDate.Name = "lblEffectiveDate"
        Me.lblEffectiveDate.Size = New System.Drawing.Size(300, 20)
        Me.lblEffectiveDate.TabIndex = 5
        Me.lblEffectiveDate.Text = "Label17"
        Me.lblEffectiveDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 66)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 20)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Effective Date :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCSetDesc
        '
        Me.lblCSetDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCSetDesc.Location = New System.Drawing.Point(105, 43)
        Me.lblCSetDesc.Name = "lblCSetDesc"
        Me.lblCSetDesc.Size = New System.Drawing.Size(400, 20)
        Me.lblCSetDesc.TabIndex = 3
        Me.lblCSetDesc.Text = "Label10"
        Me.lblCSetDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 20)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Description :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCSetNo
        '
        Me.lblCSetNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCSetNo.Location = New System.Drawing.Point(105, 20)
        Me.lblCSetNo.Name = "lblCSetNo"
        Me.lblCSetNo.Size = New System.Drawing.Size(100, 20)
        Me.lblCSetNo.TabIndex = 1
        Me.lblCSetNo.Text = "No"
        Me.lblCSetNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 20)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Promotion No. :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlDetailGroup
        '
        Me.pnlDetailGroup.Controls.Add(Me.pnlGroup)
        Me.pnlDetailGroup.Controls.Add(Me.dgDetail)
        Me.pnlDetailGroup.Location = New System.Drawing.Point(4, 161)
        Me.pnlDetailGroup.Name = "pnlDetailGroup"
        Me.pnlDetailGroup.Size = New System.Drawing.Size(444, 228)
        Me.pnlDetailGroup.TabIndex = 40
        '
        'pnlGroup
        '
        Me.pnlGroup.Controls.Add(Me.lblMinimumSKU)
        Me.pnlGroup.Controls.Add(Me.btnLookupGroup)
        Me.pnlGroup.Controls.Add(Me.Label3)
        Me.pnlGroup.Controls.Add(Me.btnNewGroup)
        Me.pnlGroup.Controls.Add(Me.pnlQtyPerSet)
        Me.pnlGroup.Controls.Add(Me.btnEditGroup)
        Me.pnlGroup.Controls.Add(Me.btnAddAndEdit)
        Me.pnlGroup.Controls.Add(Me.txtGroupCode)
        Me.pnlGroup.Controls.Add(Me.Label14)
        Me.pnlGroup.Controls.Add(Me.lblDescription)
        Me.pnlGroup.Controls.Add(Me.Label15)
        Me.pnlGroup.Location = New System.Drawing.Point(3, 3)
        Me.pnlGroup.Name = "pnlGroup"
        Me.pnlGroup.Size = New System.Drawing.Size(509, 180)
        Me.pnlGroup.TabIndex = 59
        '
        'lblMinimumSKU
        '
        Me.lblMinimumSKU.BackColor = System.Drawing.Color.Pink
        Me.lblMinimumSKU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMinimumSKU.Location = New System.Drawing.Point(120, 82)
        Me.lblMinimumSKU.Name = "lblMinimumSKU"
        Me.lblMinimumSKU.Size = New System.Drawing.Size(50, 21)
        Me.lblMinimumSKU.TabIndex = 55
        Me.lblMinimumSKU.Text = "lblMinimumSKU"
        Me.lblMinimumSKU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupGroup
        '
        Me.btnLookupGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLookupGroup.ImageIndex = 0
        Me.btnLookupGroup.Location = New System.Drawing.Point(120, 3)
        Me.btnLookupGroup.Name = "btnLookupGroup"
        Me.btnLookupGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnLookupGroup.TabIndex = 23
        Me.btnLookupGroup.TabStop = False
        Me.btnLookupGroup.Text = "Select Group"
        Me.btnLookupGroup.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(18, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Minimum SKU :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNewGroup
        '
        Me.btnNewGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNewGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNewGroup.Location = New System.Drawing.Point(226, 3)
        Me.btnNewGroup.Name = "btnNewGroup"
        Me.btnNewGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnNewGroup.TabIndex = 24
        Me.btnNewGroup.TabStop = False
        Me.btnNewGroup.Text = "New Group"
        Me.btnNewGroup.UseVisualStyleBackColor = False
        '
        'pnlQtyPerSet
        '
        Me.pnlQtyPerSet.Controls.Add(Me.lblQtyPerSetUnit)
        Me.pnlQtyPerSet.Controls.Add(Me.txtQtyPerSet)
        Me.pnlQtyPerSet.Controls.Add(Me.Label2)
        Me.pnlQtyPerSet.Location = New System.Drawing.Point(13, 112)
        Me.pnlQtyPerSet.Name = "pnlQtyPerSet"
        Me.pnlQtyPerSet.Size = New System.Drawing.Size(419, 30)
        Me.pnlQtyPerSet.TabIndex = 53
        '
        'lblQtyPerSetUnit
        '
        Me.lblQtyPerSetUnit.Location = New System.Drawing.Point(163, 4)
        Me.lblQtyPerSetUnit.Name = "lblQtyPerSetUnit"
        Me.lblQtyPerSetUnit.Size = New System.Drawing.Size(96, 16)
        Me.lblQtyPerSetUnit.TabIndex = 55
        Me.lblQtyPerSetUnit.Text = "Default Unit"
        Me.lblQtyPerSetUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQtyPerSet
        '
        Me.txtQtyPerSet.BackColor = System.Drawing.Color.Pink
        Me.txtQtyPerSet.Location = New System.Drawing.Point(107, 3)
        Me.txtQtyPerSet.MaxLength = 10
        Me.txtQtyPerSet.Name = "txtQtyPerSet"
        Me.txtQtyPerSet.Size = New System.Drawing.Size(50, 21)
        Me.txtQtyPerSet.TabIndex = 52
        Me.txtQtyPerSet.Text = "txtQtyPerSet"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 16)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Quantity Per Set :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnEditGroup
        '
        Me.btnEditGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEditGroup.Location = New System.Drawing.Point(332, 3)
        Me.btnEditGroup.Name = "btnEditGroup"
        Me.btnEditGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnEditGroup.TabIndex = 25
        Me.btnEditGroup.TabStop = False
        Me.btnEditGroup.Text = "Edit Group"
        Me.btnEditGroup.UseVisualStyleBackColor = False
        '
        'btnAddAndEdit
        '
        Me.btnAddAndEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddAndEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAndEdit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnAddAndEdit.Location = New System.Drawing.Point(120, 148)
        Me.btnAddAndEdit.Name = "btnAddAndEdit"
        Me.btnAddAndEdit.Size = New System.Drawing.Size(206, 26)
        Me.btnAddAndEdit.TabIndex = 49
        Me.btnAddAndEdit.Text = "Add / Edit to promotion"
        Me.btnAddAndEdit.UseVisualStyleBackColor = False
        '
        'txtGroupCode
        '
        Me.txtGroupCode.BackColor = System.Drawing.Color.Pink
        Me.txtGroupCode.Enabled = False
        Me.txtGroupCode.Location = New System.Drawing.Point(120, 33)
        Me.txtGroupCode.MaxLength = 10
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.txtGroupCode.TabIndex = 26
        Me.txtGroupCode.Text = "txtGroupCode"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(18, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Description :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Pink
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDescription.Location = New System.Drawing.Point(120, 57)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(312, 21)
        Me.lblDescription.TabIndex = 28
        Me.lblDescription.Text = "lblDescription"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(18, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 16)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "Group Code :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgDetail
        '
        Me.dgDetail.AllowUserToAddRows = False
        Me.dgDetail.AllowUserToDeleteRows = False
        Me.dgDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColGroupCode, Me.Column2, Me.Column4, Me.ColQtyPerSet})
        Me.dgDetail.Location = New System.Drawing.Point(123, 189)
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.ReadOnly = True
        Me.dgDetail.RowHeadersVisible = False
        Me.dgDetail.RowHeadersWidth = 30
        Me.dgDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetail.Size = New System.Drawing.Size(510, 142)
        Me.dgDetail.TabIndex = 48
        '
        'ColGroupCode
        '
        Me.ColGroupCode.DataPropertyName = "GroupCode"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ColGroupCode.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColGroupCode.HeaderText = "Code"
        Me.ColGroupCode.Name = "ColGroupCode"
        Me.ColGroupCode.ReadOnly = True
        Me.ColGroupCode.Width = 80
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "GroupDesc"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column2.HeaderText = "Description"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 190
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "MinimumSKU"
        Me.Column4.HeaderText = "Minimum SKU"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'ColQtyPerSet
        '
        Me.ColQtyPerSet.DataPropertyName = "QtyPerSet"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColQtyPerSet.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColQtyPerSet.HeaderText = "Quantity Per Set"
        Me.ColQtyPerSet.Name = "ColQtyPerSet"
        Me.ColQtyPerSet.ReadOnly = True
        Me.ColQtyPerSet.Width = 120
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.txtMaximumSet)
        Me.pnlHeader.Controls.Add(Me.txtNote)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.gboxEffectiveDate)
        Me.pnlHeader.Controls.Add(Me.chbMaximumSet)
        Me.pnlHeader.Controls.Add(Me.Label13)
        Me.pnlHeader.Controls.Add(Me.Label24)
        Me.pnlHeader.Controls.Add(Me.txtCSetNo)
        Me.pnlHeader.Controls.Add(Me.txtCSetDesc)
        Me.pnlHeader.Location = New System.Drawing.Point(3, 4)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(607, 134)
        Me.pnlHeader.TabIndex = 39
        '
        'txtMaximumSet
        '
        Me.txtMaximumSet.Location = New System.Drawing.Point(326, 55)
        Me.txtMaximumSet.Name = "txtMaximumSet"
        Me.txtMaximumSet.Size = New System.Drawing.Size(50, 21)
        Me.txtMaximumSet.TabIndex = 68
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(120, 138)
        Me.txtNote.MaxLength = 200
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(374, 40)
        Me.txtNote.TabIndex = 67
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(46, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "Note :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gboxEffectiveDate
        '
        Me.gboxEffectiveDate.Controls.Add(Me.lblEndDate)
        Me.gboxEffectiveDate.Controls.Add(Me.lblStartDate)
        Me.gboxEffectiveDate.Controls.Add(Me.dtEndDate)
        Me.gboxEffectiveDate.Controls.Add(Me.dtStartDate)
        Me.gboxEffectiveDate.Controls.Add(Me.chbAlway)
        Me.gboxEffectiveDate.Location = New System.Drawing.Point(120, 82)
        Me.gboxEffectiveDate.Name = "gboxEffectiveDate"
        Me.gboxEffectiveDate.Size = New System.Drawing.Size(482, 50)
        Me.gboxEffectiveDate.TabIndex = 65
        Me.gboxEffectiveDate.TabStop = False
        Me.gboxEffectiveDate.Text = "Effective Date"
        '
        'lblEndDate
        '
        Me.lblEndDate.Location = New System.Drawing.Point(274, 24)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(40, 13)
        Me.lblEndDate.TabIndex = 3
        Me.lblEndDate.Text = "To :"
        Me.lblEndDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(92, 24)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(40, 13)
        Me.lblStartDate.TabIndex = 2
        Me.lblStartDate.Text = "From :"
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'chbAlway
        '
        Me.chbAlway.Location = New System.Drawing.Point(6, 19)
        Me.chbAlway.Name = "chbAlway"
        Me.chbAlway.Size = New System.Drawing.Size(80, 24)
        Me.chbAlway.TabIndex = 9
        Me.chbAlway.Text = "All Time"
        '
        'chbMaximumSet
        '
        Me.chbMaximumSet.AutoSize = True
        Me.chbMaximumSet.Location = New System.Drawing.Point(120, 57)
        Me.chbMaximumSet.Name = "chbMaximumSet"
        Me.chbMaximumSet.Size = New System.Drawing.Size(200, 17)
        Me.chbMaximumSet.TabIndex = 59
        Me.chbMaximumSet.Text = "Maximum Free Combo Set Per Order"
        Me.chbMaximumSet.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(21, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 60
        Me.Label13.Text = "Promotion No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(21, 33)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 13)
        Me.Label24.TabIndex = 62
        Me.Label24.Text = "Description :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCSetNo
        '
        Me.txtCSetNo.BackColor = System.Drawing.Color.Pink
        Me.txtCSetNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCSetNo.ForeColor = System.Drawing.Color.DarkRed
        Me.txtCSetNo.Location = New System.Drawing.Point(120, 3)
        Me.txtCSetNo.MaxLength = 10
        Me.txtCSetNo.Name = "txtCSetNo"
        Me.txtCSetNo.Size = New System.Drawing.Size(89, 21)
        Me.txtCSetNo.TabIndex = 61
        Me.txtCSetNo.Text = "txtCSetNo"
        '
        'txtCSetDesc
        '
        Me.txtCSetDesc.BackColor = System.Drawing.Color.Pink
        Me.txtCSetDesc.Location = New System.Drawing.Point(120, 30)
        Me.txtCSetDesc.MaxLength = 30
        Me.txtCSetDesc.Name = "txtCSetDesc"
        Me.txtCSetDesc.Size = New System.Drawing.Size(278, 21)
        Me.txtCSetDesc.TabIndex = 63
        Me.txtCSetDesc.Text = "txtCSetDesc"
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNext.Location = New System.Drawing.Point(426, 444)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(100, 30)
        Me.btnNext.TabIndex = 40
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFinish.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnFinish.Location = New System.Drawing.Point(582, 444)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(100, 30)
        Me.btnFinish.TabIndex = 41
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.UseVisualStyleBackColor = False
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrevious.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPrevious.Location = New System.Drawing.Point(320, 444)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(100, 30)
        Me.btnPrevious.TabIndex = 42
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(200, 444)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 43
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'xpcStep
        '
        Me.xpcStep.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcStep.Location = New System.Drawing.Point(594, 0)
        Me.xpcStep.Name = "xpcStep"
        Me.xpcStep.Size = New System.Drawing.Size(100, 30)
        Me.xpcStep.TabIndex = 44
        Me.xpcStep.Text = "Step 1 to 4"
        '
        'pnlButton
        '
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButton.Location = New System.Drawing.Point(0, 439)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(694, 40)
        Me.pnlButton.TabIndex = 45
        '
        'frmComboSet_Wizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 479)
        Me.Controls.Add(Me.xpcStep)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.xcpName)
        Me.Controls.Add(Me.pnlButton)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComboSet_Wizard"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlMain.ResumeLayout(False)
        Me.pnlDetailFree.ResumeLayout(False)
        Me.gbDiscount.ResumeLayout(False)
        Me.gbDiscount.PerformLayout()
        Me.gbFree.ResumeLayout(False)
        Me.gbFree.PerformLayout()
        Me.gbFreeItem.ResumeLayout(False)
        Me.gbFreeItem.PerformLayout()
        Me.gbFreeGroup.ResumeLayout(False)
        Me.gbFreeGroup.PerformLayout()
        Me.pnlSummaryDefault.ResumeLayout(False)
        Me.gbDiscountView.ResumeLayout(False)
        Me.gbDiscountView.PerformLayout()
        CType(Me.dgSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDetailGroup.ResumeLayout(False)
        Me.pnlGroup.ResumeLayout(False)
        Me.pnlGroup.PerformLayout()
        Me.pnlQtyPerSet.ResumeLayout(False)
        Me.pnlQtyPerSet.PerformLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.gboxEffectiveDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
