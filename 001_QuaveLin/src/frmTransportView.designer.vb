Partial Class frmTransportView
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pnlFinish = New System.Windows.Forms.Panel()
        Me.txtFinishTime = New System.Windows.Forms.TextBox()
        Me.dtFinishDate = New System.Windows.Forms.DateTimePicker()
        Me.btnFinished = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtDocStatus = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.dtDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDocNo = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnLookupTransfer = New System.Windows.Forms.Button()
        Me.btnLookup = New System.Windows.Forms.Button()
        Me.pnlCustomer = New System.Windows.Forms.Panel()
        Me.dtShipDate = New System.Windows.Forms.DateTimePicker()
        Me.txtShipTime = New System.Windows.Forms.TextBox()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtDetailNote = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtTaxID = New System.Windows.Forms.TextBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtCustNo = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pnlDetail2 = New System.Windows.Forms.Panel()
        Me.dgvInvoiceDetail = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.dgvDetail = New System.Windows.Forms.DataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.pnlDetailSummary = New System.Windows.Forms.Panel()
        Me.dgvInvoiceDetailSummary = New System.Windows.Forms.DataGridView()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.dgvDetailSummary = New System.Windows.Forms.DataGridView()
        Me.pnlFactory = New System.Windows.Forms.Panel()
        Me.txtPickupTime = New System.Windows.Forms.TextBox()
        Me.dtPickupDate = New System.Windows.Forms.DateTimePicker()
        Me.cboFactory = New System.Windows.Forms.ComboBox()
        Me.txtFactoryTaxID = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtFactoryContact = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtFactoryAddress = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.pnlTransport = New System.Windows.Forms.Panel()
        Me.txtPorter = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDriver = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboCarType3 = New System.Windows.Forms.ComboBox()
        Me.cboCarType2 = New System.Windows.Forms.ComboBox()
        Me.cboCarType1 = New System.Windows.Forms.ComboBox()
        Me.txtAmount3 = New System.Windows.Forms.TextBox()
        Me.txtPrice3 = New System.Windows.Forms.TextBox()
        Me.txtQty3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAmount2 = New System.Windows.Forms.TextBox()
        Me.txtPrice2 = New System.Windows.Forms.TextBox()
        Me.txtQty2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtAmount1 = New System.Windows.Forms.TextBox()
        Me.txtPrice1 = New System.Windows.Forms.TextBox()
        Me.txtQty1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTransportTel = New System.Windows.Forms.TextBox()
        Me.txtTransportContact = New System.Windows.Forms.TextBox()
        Me.txtTransportAddress = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboTransport = New System.Windows.Forms.ComboBox()
        Me.ColTransacType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColShipDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColShipTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCustName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTumbol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAmphur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColProvince = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNote = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddress2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPostcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColContact = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTaxID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTaxBranchID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColShipAddr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColShipDate2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColShipTime2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDocNo2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDocDate2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRefNo2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCustNo2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSalesNo2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNote2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        Me.pnlFinish.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.pnlCustomer.SuspendLayout()
        Me.pnlDetail2.SuspendLayout()
        CType(Me.dgvInvoiceDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.pnlDetailSummary.SuspendLayout()
        CType(Me.dgvInvoiceDetailSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDetailSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFactory.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pnlTransport.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.LimeGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.Green
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(1084, 32)
        Me.XpCaption1.TabIndex = 8
        Me.XpCaption1.Text = "Transport"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlFinish)
        Me.GroupBox1.Controls.Add(Me.btnPrint)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.cboBranch)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.txtDocStatus)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.dtDocDate)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtDocNo)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1084, 130)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'pnlFinish
        '
        Me.pnlFinish.Controls.Add(Me.txtFinishTime)
        Me.pnlFinish.Controls.Add(Me.dtFinishDate)
        Me.pnlFinish.Controls.Add(Me.btnFinished)
        Me.pnlFinish.Controls.Add(Me.Label37)
        Me.pnlFinish.Location = New System.Drawing.Point(574, 74)
        Me.pnlFinish.Name = "pnlFinish"
        Me.pnlFinish.Size = New System.Drawing.Size(498, 50)
        Me.pnlFinish.TabIndex = 49
        '
        'txtFinishTime
        '
        Me.txtFinishTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFinishTime.Location = New System.Drawing.Point(282, 11)
        Me.txtFinishTime.MaxLength = 10
        Me.txtFinishTime.Name = "txtFinishTime"
        Me.txtFinishTime.Size = New System.Drawing.Size(59, 22)
        Me.txtFinishTime.TabIndex = 42
        '
        'dtFinishDate
        '
        Me.dtFinishDate.Location = New System.Drawing.Point(126, 11)
        Me.dtFinishDate.Name = "dtFinishDate"
        Me.dtFinishDate.Size = New System.Drawing.Size(150, 22)
        Me.dtFinishDate.TabIndex = 38
        '
        'btnFinished
        '
        Me.btnFinished.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFinished.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnFinished.Location = New System.Drawing.Point(347, 4)
        Me.btnFinished.Name = "btnFinished"
        Me.btnFinished.Size = New System.Drawing.Size(150, 40)
        Me.btnFinished.TabIndex = 12
        Me.btnFinished.Text = "Finished"
        Me.btnFinished.UseVisualStyleBackColor = False
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(3, 9)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(117, 25)
        Me.Label37.TabIndex = 5
        Me.Label37.Text = "วันที่ขึ้นสินค้าจริง :"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(949, 21)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(120, 30)
        Me.btnPrint.TabIndex = 11
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(654, 21)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 30)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(59, 84)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(73, 20)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "สาขา :"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboBranch
        '
        Me.cboBranch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(138, 85)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(300, 22)
        Me.cboBranch.TabIndex = 47
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(780, 21)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 30)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtDocStatus
        '
        Me.txtDocStatus.Location = New System.Drawing.Point(442, 21)
        Me.txtDocStatus.Name = "txtDocStatus"
        Me.txtDocStatus.ReadOnly = True
        Me.txtDocStatus.Size = New System.Drawing.Size(150, 22)
        Me.txtDocStatus.TabIndex = 22
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(322, 19)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(114, 25)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "สถานะ :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtDocDate
        '
        Me.dtDocDate.Enabled = False
        Me.dtDocDate.Location = New System.Drawing.Point(138, 49)
        Me.dtDocDate.Name = "dtDocDate"
        Me.dtDocDate.Size = New System.Drawing.Size(150, 22)
        Me.dtDocDate.TabIndex = 21
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(18, 49)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(114, 25)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "วันที่ใบว่าจ้าง :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDocNo
        '
        Me.txtDocNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDocNo.Location = New System.Drawing.Point(138, 21)
        Me.txtDocNo.Name = "txtDocNo"
        Me.txtDocNo.ReadOnly = True
        Me.txtDocNo.Size = New System.Drawing.Size(150, 22)
        Me.txtDocNo.TabIndex = 18
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(18, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(114, 25)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "เลขที่ใบว่าจ้าง :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 168)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1084, 591)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 10
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnLookupTransfer)
        Me.TabPage2.Controls.Add(Me.btnLookup)
        Me.TabPage2.Controls.Add(Me.pnlCustomer)
        Me.TabPage2.Controls.Add(Me.pnlDetail2)
        Me.TabPage2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1076, 559)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "1.รายละเอียดขนส่ง"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnLookupTransfer
        '
        Me.btnLookupTransfer.Enabled = False
        Me.btnLookupTransfer.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnLookupTransfer.Location = New System.Drawing.Point(800, 6)
        Me.btnLookupTransfer.Name = "btnLookupTransfer"
        Me.btnLookupTransfer.Size = New System.Drawing.Size(270, 30)
        Me.btnLookupTransfer.TabIndex = 12
        Me.btnLookupTransfer.Text = "เลือก ใบเบิก สถานะ Approved ยังไม่พิมพ์"
        Me.btnLookupTransfer.UseVisualStyleBackColor = True
        Me.btnLookupTransfer.Visible = False
        '
        'btnLookup
        '
        Me.btnLookup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnLookup.Location = New System.Drawing.Point(131, 6)
        Me.btnLookup.Name = "btnLookup"
        Me.btnLookup.Size = New System.Drawing.Size(270, 30)
        Me.btnLookup.TabIndex = 11
        Me.btnLookup.Text = "Browse for Transport"
        Me.btnLookup.UseVisualStyleBackColor = True
        '
        'pnlCustomer
        '
        Me.pnlCustomer.Controls.Add(Me.dtShipDate)
        Me.pnlCustomer.Controls.Add(Me.txtShipTime)
        Me.pnlCustomer.Controls.Add(Me.btnUpdate)
        Me.pnlCustomer.Controls.Add(Me.Label27)
        Me.pnlCustomer.Controls.Add(Me.txtDetailNote)
        Me.pnlCustomer.Controls.Add(Me.Label26)
        Me.pnlCustomer.Controls.Add(Me.txtContact)
        Me.pnlCustomer.Controls.Add(Me.Label25)
        Me.pnlCustomer.Controls.Add(Me.txtTaxID)
        Me.pnlCustomer.Controls.Add(Me.txtAddress)
        Me.pnlCustomer.Controls.Add(Me.Label23)
        Me.pnlCustomer.Controls.Add(Me.txtCustNo)
        Me.pnlCustomer.Controls.Add(Me.Label22)
        Me.pnlCustomer.Controls.Add(Me.Label28)
        Me.pnlCustomer.Controls.Add(Me.Label24)
        Me.pnlCustomer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCustomer.Location = New System.Drawing.Point(3, 356)
        Me.pnlCustomer.Name = "pnlCustomer"
        Me.pnlCustomer.Size = New System.Drawing.Size(1070, 200)
        Me.pnlCustomer.TabIndex = 2
        '
        'dtShipDate
        '
        Me.dtShipDate.Location = New System.Drawing.Point(128, 115)
        Me.dtShipDate.Name = "dtShipDate"
        Me.dtShipDate.Size = New System.Drawing.Size(150, 22)
        Me.dtShipDate.TabIndex = 43
        '
        'txtShipTime
        '
        Me.txtShipTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtShipTime.Location = New System.Drawing.Point(385, 115)
        Me.txtShipTime.MaxLength = 20
        Me.txtShipTime.Name = "txtShipTime"
        Me.txtShipTime.Size = New System.Drawing.Size(160, 22)
        Me.txtShipTime.TabIndex = 41
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(844, 115)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(100, 30)
        Me.btnUpdate.TabIndex = 40
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 113)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(114, 25)
        Me.Label27.TabIndex = 31
        Me.Label27.Text = "Ship Date :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDetailNote
        '
        Me.txtDetailNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDetailNote.Location = New System.Drawing.Point(128, 87)
        Me.txtDetailNote.MaxLength = 200
        Me.txtDetailNote.Name = "txtDetailNote"
        Me.txtDetailNote.Size = New System.Drawing.Size(816, 22)
        Me.txtDetailNote.TabIndex = 29
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 85)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(114, 25)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "Note 1 :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtContact
        '
        Me.txtContact.Enabled = False
        Me.txtContact.Location = New System.Drawing.Point(128, 59)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.ReadOnly = True
        Me.txtContact.Size = New System.Drawing.Size(600, 22)
        Me.txtContact.TabIndex = 27
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 57)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(114, 25)
        Me.Label25.TabIndex = 26
        Me.Label25.Text = "Contact :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTaxID
        '
        Me.txtTaxID.Enabled = False
        Me.txtTaxID.Location = New System.Drawing.Point(594, 3)
        Me.txtTaxID.Name = "txtTaxID"
        Me.txtTaxID.ReadOnly = True
        Me.txtTaxID.Size = New System.Drawing.Size(250, 22)
        Me.txtTaxID.TabIndex = 25
        '
        'txtAddress
        '
        Me.txtAddress.Enabled = False
        Me.txtAddress.Location = New System.Drawing.Point(128, 31)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ReadOnly = True
        Me.txtAddress.Size = New System.Drawing.Size(816, 22)
        Me.txtAddress.TabIndex = 23
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 29)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(114, 25)
        Me.Label23.TabIndex = 22
        Me.Label23.Text = "Address :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCustNo
        '
        Me.txtCustNo.Enabled = False
        Me.txtCustNo.Location = New System.Drawing.Point(128, 3)
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.ReadOnly = True
        Me.txtCustNo.Size = New System.Drawing.Size(400, 22)
        Me.txtCustNo.TabIndex = 20
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 1)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(114, 25)
        Me.Label22.TabIndex = 21
        Me.Label22.Text = "Customer :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(265, 113)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(114, 25)
        Me.Label28.TabIndex = 33
        Me.Label28.Text = "Ship Time :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(474, 1)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(114, 25)
        Me.Label24.TabIndex = 24
        Me.Label24.Text = "TaxID :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlDetail2
        '
        Me.pnlDetail2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDetail2.Controls.Add(Me.dgvInvoiceDetail)
        Me.pnlDetail2.Controls.Add(Me.Splitter1)
        Me.pnlDetail2.Controls.Add(Me.dgvDetail)
        Me.pnlDetail2.Location = New System.Drawing.Point(6, 42)
        Me.pnlDetail2.Name = "pnlDetail2"
        Me.pnlDetail2.Size = New System.Drawing.Size(1064, 308)
        Me.pnlDetail2.TabIndex = 0
        '
        'dgvInvoiceDetail
        '
        Me.dgvInvoiceDetail.AllowUserToAddRows = False
        Me.dgvInvoiceDetail.AllowUserToDeleteRows = False
        Me.dgvInvoiceDetail.AllowUserToResizeRows = False
        Me.dgvInvoiceDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInvoiceDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dgvInvoiceDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvInvoiceDetail.Location = New System.Drawing.Point(0, 163)
        Me.dgvInvoiceDetail.Name = "dgvInvoiceDetail"
        Me.dgvInvoiceDetail.ReadOnly = True
        Me.dgvInvoiceDetail.RowHeadersVisible = False
        Me.dgvInvoiceDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvInvoiceDetail.Size = New System.Drawing.Size(1064, 145)
        Me.dgvInvoiceDetail.TabIndex = 12
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn1.HeaderText = "#"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "IsFree"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Free"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn2.Width = 56
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Code"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 60
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 92
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "QtyCS"
        DataGridViewCellStyle80.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle80
        Me.DataGridViewTextBoxColumn5.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 79
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Unit"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 54
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 160)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1064, 3)
        Me.Splitter1.TabIndex = 11
        Me.Splitter1.TabStop = False
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToAddRows = False
        Me.dgvDetail.AllowUserToDeleteRows = False
        Me.dgvDetail.AllowUserToOrderColumns = True
        Me.dgvDetail.AllowUserToResizeRows = False
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColTransacType, Me.ColShipDate, Me.ColShipTime, Me.ColDocNo, Me.Column7, Me.Column3, Me.ColCustNo, Me.ColCustName, Me.ColTumbol, Me.ColAmphur, Me.ColProvince, Me.ColSalesNo, Me.ColNote, Me.ColAddress, Me.ColAddress2, Me.ColPostcode, Me.ColContact, Me.ColTel, Me.ColTaxID, Me.ColTaxBranchID, Me.ColShipAddr})
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetail.Size = New System.Drawing.Size(1064, 160)
        Me.dgvDetail.TabIndex = 10
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.pnlDetailSummary)
        Me.TabPage3.Controls.Add(Me.pnlFactory)
        Me.TabPage3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabPage3.Location = New System.Drawing.Point(4, 28)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1076, 559)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "2.สรุปการขนส่งและท้ายบิล"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'pnlDetailSummary
        '
        Me.pnlDetailSummary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDetailSummary.Controls.Add(Me.dgvInvoiceDetailSummary)
        Me.pnlDetailSummary.Controls.Add(Me.Splitter2)
        Me.pnlDetailSummary.Controls.Add(Me.dgvDetailSummary)
        Me.pnlDetailSummary.Location = New System.Drawing.Point(6, 6)
        Me.pnlDetailSummary.Name = "pnlDetailSummary"
        Me.pnlDetailSummary.Size = New System.Drawing.Size(1064, 344)
        Me.pnlDetailSummary.TabIndex = 4
        '
        'dgvInvoiceDetailSummary
        '
        Me.dgvInvoiceDetailSummary.AllowUserToAddRows = False
        Me.dgvInvoiceDetailSummary.AllowUserToDeleteRows = False
        Me.dgvInvoiceDetailSummary.AllowUserToResizeRows = False
        Me.dgvInvoiceDetailSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInvoiceDetailSummary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.DataGridViewTextBoxColumn7, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11})
        Me.dgvInvoiceDetailSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvInvoiceDetailSummary.Location = New System.Drawing.Point(0, 183)
        Me.dgvInvoiceDetailSummary.Name = "dgvInvoiceDetailSummary"
        Me.dgvInvoiceDetailSummary.ReadOnly = True
        Me.dgvInvoiceDetailSummary.RowHeadersVisible = False
        Me.dgvInvoiceDetailSummary.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvInvoiceDetailSummary.Size = New System.Drawing.Size(1064, 161)
        Me.dgvInvoiceDetailSummary.TabIndex = 12
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column2.DataPropertyName = "TransacType2"
        Me.Column2.HeaderText = "TransacType"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn7.HeaderText = "#"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 40
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewCheckBoxColumn1.DataPropertyName = "IsFree"
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Free"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        Me.DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewCheckBoxColumn1.Width = 56
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Code"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 60
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 92
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "QtyCS"
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle81
        Me.DataGridViewTextBoxColumn10.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 79
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn11.HeaderText = "Unit"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Width = 54
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 180)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(1064, 3)
        Me.Splitter2.TabIndex = 11
        Me.Splitter2.TabStop = False
        '
        'dgvDetailSummary
        '
        Me.dgvDetailSummary.AllowUserToAddRows = False
        Me.dgvDetailSummary.AllowUserToDeleteRows = False
        Me.dgvDetailSummary.AllowUserToOrderColumns = True
        Me.dgvDetailSummary.AllowUserToResizeRows = False
        Me.dgvDetailSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetailSummary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column5, Me.ColShipDate2, Me.ColShipTime2, Me.ColDocNo2, Me.ColDocDate2, Me.ColRefNo2, Me.ColCustNo2, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.ColSalesNo2, Me.ColNote2, Me.DataGridViewTextBoxColumn24, Me.Column1, Me.Column4, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.Column6})
        Me.dgvDetailSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvDetailSummary.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetailSummary.Name = "dgvDetailSummary"
        Me.dgvDetailSummary.ReadOnly = True
        Me.dgvDetailSummary.RowHeadersVisible = False
        Me.dgvDetailSummary.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetailSummary.Size = New System.Drawing.Size(1064, 180)
        Me.dgvDetailSummary.TabIndex = 10
        '
        'pnlFactory
        '
        Me.pnlFactory.Controls.Add(Me.txtPickupTime)
        Me.pnlFactory.Controls.Add(Me.dtPickupDate)
        Me.pnlFactory.Controls.Add(Me.cboFactory)
        Me.pnlFactory.Controls.Add(Me.txtFactoryTaxID)
        Me.pnlFactory.Controls.Add(Me.Label29)
        Me.pnlFactory.Controls.Add(Me.txtNote)
        Me.pnlFactory.Controls.Add(Me.Label30)
        Me.pnlFactory.Controls.Add(Me.txtFactoryContact)
        Me.pnlFactory.Controls.Add(Me.Label31)
        Me.pnlFactory.Controls.Add(Me.txtFactoryAddress)
        Me.pnlFactory.Controls.Add(Me.Label32)
        Me.pnlFactory.Controls.Add(Me.Label33)
        Me.pnlFactory.Controls.Add(Me.Label34)
        Me.pnlFactory.Controls.Add(Me.Label35)
        Me.pnlFactory.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFactory.Location = New System.Drawing.Point(3, 356)
        Me.pnlFactory.Name = "pnlFactory"
        Me.pnlFactory.Size = New System.Drawing.Size(1070, 200)
        Me.pnlFactory.TabIndex = 3
        '
        'txtPickupTime
        '
        Me.txtPickupTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPickupTime.Location = New System.Drawing.Point(391, 115)
        Me.txtPickupTime.MaxLength = 20
        Me.txtPickupTime.Name = "txtPickupTime"
        Me.txtPickupTime.Size = New System.Drawing.Size(160, 22)
        Me.txtPickupTime.TabIndex = 42
        '
        'dtPickupDate
        '
        Me.dtPickupDate.Location = New System.Drawing.Point(128, 115)
        Me.dtPickupDate.Name = "dtPickupDate"
        Me.dtPickupDate.Size = New System.Drawing.Size(150, 22)
        Me.dtPickupDate.TabIndex = 37
        '
        'cboFactory
        '
        Me.cboFactory.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboFactory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFactory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboFactory.FormattingEnabled = True
        Me.cboFactory.Location = New System.Drawing.Point(128, 3)
        Me.cboFactory.Name = "cboFactory"
        Me.cboFactory.Size = New System.Drawing.Size(400, 22)
        Me.cboFactory.TabIndex = 36
        '
        'txtFactoryTaxID
        '
        Me.txtFactoryTaxID.Enabled = False
        Me.txtFactoryTaxID.Location = New System.Drawing.Point(595, 3)
        Me.txtFactoryTaxID.Name = "txtFactoryTaxID"
        Me.txtFactoryTaxID.ReadOnly = True
        Me.txtFactoryTaxID.Size = New System.Drawing.Size(250, 22)
        Me.txtFactoryTaxID.TabIndex = 35
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 113)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(114, 25)
        Me.Label29.TabIndex = 31
        Me.Label29.Text = "วันที่ขึ้นสินค้า :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(128, 87)
        Me.txtNote.MaxLength = 200
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(817, 22)
        Me.txtNote.TabIndex = 29
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 85)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(114, 25)
        Me.Label30.TabIndex = 28
        Me.Label30.Text = "Note 2 :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFactoryContact
        '
        Me.txtFactoryContact.Enabled = False
        Me.txtFactoryContact.Location = New System.Drawing.Point(128, 59)
        Me.txtFactoryContact.Name = "txtFactoryContact"
        Me.txtFactoryContact.ReadOnly = True
        Me.txtFactoryContact.Size = New System.Drawing.Size(600, 22)
        Me.txtFactoryContact.TabIndex = 27
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 57)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(114, 25)
        Me.Label31.TabIndex = 26
        Me.Label31.Text = "ผู้ติดต่อ :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFactoryAddress
        '
        Me.txtFactoryAddress.Enabled = False
        Me.txtFactoryAddress.Location = New System.Drawing.Point(128, 31)
        Me.txtFactoryAddress.Name = "txtFactoryAddress"
        Me.txtFactoryAddress.ReadOnly = True
        Me.txtFactoryAddress.Size = New System.Drawing.Size(817, 22)
        Me.txtFactoryAddress.TabIndex = 23
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 29)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(114, 25)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "ที่อยู่ :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 1)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(114, 25)
        Me.Label33.TabIndex = 21
        Me.Label33.Text = "ต้นทาง :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(271, 113)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(114, 25)
        Me.Label34.TabIndex = 33
        Me.Label34.Text = "เวลาขึ้นสินค้า :"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(475, 1)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(114, 25)
        Me.Label35.TabIndex = 34
        Me.Label35.Text = "TaxID :"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pnlTransport)
        Me.TabPage1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1076, 559)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "3.ส่วนหัวบิลขนส่ง"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'pnlTransport
        '
        Me.pnlTransport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTransport.Controls.Add(Me.txtPorter)
        Me.pnlTransport.Controls.Add(Me.Label18)
        Me.pnlTransport.Controls.Add(Me.txtDriver)
        Me.pnlTransport.Controls.Add(Me.Label17)
        Me.pnlTransport.Controls.Add(Me.GroupBox2)
        Me.pnlTransport.Controls.Add(Me.txtTransportTel)
        Me.pnlTransport.Controls.Add(Me.txtTransportContact)
        Me.pnlTransport.Controls.Add(Me.txtTransportAddress)
        Me.pnlTransport.Controls.Add(Me.Label4)
        Me.pnlTransport.Controls.Add(Me.Label3)
        Me.pnlTransport.Controls.Add(Me.Label1)
        Me.pnlTransport.Controls.Add(Me.Label2)
        Me.pnlTransport.Controls.Add(Me.cboTransport)
        Me.pnlTransport.Location = New System.Drawing.Point(6, 6)
        Me.pnlTransport.Name = "pnlTransport"
        Me.pnlTransport.Size = New System.Drawing.Size(964, 353)
        Me.pnlTransport.TabIndex = 0
        '
        'txtPorter
        '
        Me.txtPorter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPorter.BackColor = System.Drawing.SystemColors.Window
        Me.txtPorter.Location = New System.Drawing.Point(128, 278)
        Me.txtPorter.MaxLength = 100
        Me.txtPorter.Name = "txtPorter"
        Me.txtPorter.Size = New System.Drawing.Size(600, 22)
        Me.txtPorter.TabIndex = 33
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(5, 276)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(117, 25)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "คนขน-เบี้ยเลี้ยง :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDriver
        '
        Me.txtDriver.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDriver.BackColor = System.Drawing.SystemColors.Window
        Me.txtDriver.Location = New System.Drawing.Point(128, 250)
        Me.txtDriver.MaxLength = 100
        Me.txtDriver.Name = "txtDriver"
        Me.txtDriver.Size = New System.Drawing.Size(600, 22)
        Me.txtDriver.TabIndex = 31
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(5, 248)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(117, 25)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "คนขับ-เบี้ยเลี้ยง :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.cboCarType3)
        Me.GroupBox2.Controls.Add(Me.cboCarType2)
        Me.GroupBox2.Controls.Add(Me.cboCarType1)
        Me.GroupBox2.Controls.Add(Me.txtAmount3)
        Me.GroupBox2.Controls.Add(Me.txtPrice3)
        Me.GroupBox2.Controls.Add(Me.txtQty3)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtAmount2)
        Me.GroupBox2.Controls.Add(Me.txtPrice2)
        Me.GroupBox2.Controls.Add(Me.txtQty2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtAmount1)
        Me.GroupBox2.Controls.Add(Me.txtPrice1)
        Me.GroupBox2.Controls.Add(Me.txtQty1)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 109)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(958, 120)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ประเภทรถขนส่ง"
        '
        'cboCarType3
        '
        Me.cboCarType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCarType3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCarType3.FormattingEnabled = True
        Me.cboCarType3.Location = New System.Drawing.Point(125, 77)
        Me.cboCarType3.Name = "cboCarType3"
        Me.cboCarType3.Size = New System.Drawing.Size(200, 22)
        Me.cboCarType3.TabIndex = 36
        '
        'cboCarType2
        '
        Me.cboCarType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCarType2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCarType2.FormattingEnabled = True
        Me.cboCarType2.Location = New System.Drawing.Point(125, 49)
        Me.cboCarType2.Name = "cboCarType2"
        Me.cboCarType2.Size = New System.Drawing.Size(200, 22)
        Me.cboCarType2.TabIndex = 35
        '
        'cboCarType1
        '
        Me.cboCarType1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboCarType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCarType1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCarType1.FormattingEnabled = True
        Me.cboCarType1.Location = New System.Drawing.Point(125, 21)
        Me.cboCarType1.Name = "cboCarType1"
        Me.cboCarType1.Size = New System.Drawing.Size(200, 22)
        Me.cboCarType1.TabIndex = 34
        '
        'txtAmount3
        '
        Me.txtAmount3.Enabled = False
        Me.txtAmount3.Location = New System.Drawing.Point(661, 77)
        Me.txtAmount3.Name = "txtAmount3"
        Me.txtAmount3.ReadOnly = True
        Me.txtAmount3.Size = New System.Drawing.Size(100, 22)
        Me.txtAmount3.TabIndex = 32
        Me.txtAmount3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrice3
        '
        Me.txtPrice3.Location = New System.Drawing.Point(511, 77)
        Me.txtPrice3.MaxLength = 10
        Me.txtPrice3.Name = "txtPrice3"
        Me.txtPrice3.ReadOnly = True
        Me.txtPrice3.Size = New System.Drawing.Size(80, 22)
        Me.txtPrice3.TabIndex = 31
        Me.txtPrice3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQty3
        '
        Me.txtQty3.Location = New System.Drawing.Point(404, 77)
        Me.txtQty3.MaxLength = 5
        Me.txtQty3.Name = "txtQty3"
        Me.txtQty3.ReadOnly = True
        Me.txtQty3.Size = New System.Drawing.Size(50, 22)
        Me.txtQty3.TabIndex = 30
        Me.txtQty3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(438, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(67, 25)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "คันละ"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(331, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 25)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "จำนวน"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(2, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(117, 25)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "ประเภทรถ3 :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(588, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 25)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "รวมเงิน"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAmount2
        '
        Me.txtAmount2.Enabled = False
        Me.txtAmount2.Location = New System.Drawing.Point(661, 49)
        Me.txtAmount2.Name = "txtAmount2"
        Me.txtAmount2.ReadOnly = True
        Me.txtAmount2.Size = New System.Drawing.Size(100, 22)
        Me.txtAmount2.TabIndex = 24
        Me.txtAmount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrice2
        '
        Me.txtPrice2.Location = New System.Drawing.Point(511, 49)
        Me.txtPrice2.MaxLength = 10
        Me.txtPrice2.Name = "txtPrice2"
        Me.txtPrice2.ReadOnly = True
        Me.txtPrice2.Size = New System.Drawing.Size(80, 22)
        Me.txtPrice2.TabIndex = 23
        Me.txtPrice2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQty2
        '
        Me.txtQty2.Location = New System.Drawing.Point(404, 49)
        Me.txtQty2.MaxLength = 5
        Me.txtQty2.Name = "txtQty2"
        Me.txtQty2.ReadOnly = True
        Me.txtQty2.Size = New System.Drawing.Size(50, 22)
        Me.txtQty2.TabIndex = 22
        Me.txtQty2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(438, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 25)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "คันละ"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(331, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 25)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "จำนวน"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(2, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(117, 25)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "ประเภทรถ2 :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(588, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 25)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "รวมเงิน"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAmount1
        '
        Me.txtAmount1.Enabled = False
        Me.txtAmount1.Location = New System.Drawing.Point(661, 21)
        Me.txtAmount1.Name = "txtAmount1"
        Me.txtAmount1.ReadOnly = True
        Me.txtAmount1.Size = New System.Drawing.Size(100, 22)
        Me.txtAmount1.TabIndex = 16
        Me.txtAmount1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrice1
        '
        Me.txtPrice1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPrice1.Location = New System.Drawing.Point(511, 21)
        Me.txtPrice1.MaxLength = 10
        Me.txtPrice1.Name = "txtPrice1"
        Me.txtPrice1.ReadOnly = True
        Me.txtPrice1.Size = New System.Drawing.Size(80, 22)
        Me.txtPrice1.TabIndex = 15
        Me.txtPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQty1
        '
        Me.txtQty1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtQty1.Location = New System.Drawing.Point(404, 21)
        Me.txtQty1.MaxLength = 5
        Me.txtQty1.Name = "txtQty1"
        Me.txtQty1.ReadOnly = True
        Me.txtQty1.Size = New System.Drawing.Size(50, 22)
        Me.txtQty1.TabIndex = 14
        Me.txtQty1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(438, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 25)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "คันละ"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(331, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 25)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "จำนวน"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(2, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 25)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "ประเภทรถ1 :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(588, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 25)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "รวมเงิน"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTransportTel
        '
        Me.txtTransportTel.Enabled = False
        Me.txtTransportTel.Location = New System.Drawing.Point(578, 71)
        Me.txtTransportTel.Name = "txtTransportTel"
        Me.txtTransportTel.ReadOnly = True
        Me.txtTransportTel.Size = New System.Drawing.Size(150, 22)
        Me.txtTransportTel.TabIndex = 11
        '
        'txtTransportContact
        '
        Me.txtTransportContact.Enabled = False
        Me.txtTransportContact.Location = New System.Drawing.Point(128, 71)
        Me.txtTransportContact.Name = "txtTransportContact"
        Me.txtTransportContact.ReadOnly = True
        Me.txtTransportContact.Size = New System.Drawing.Size(350, 22)
        Me.txtTransportContact.TabIndex = 10
        '
        'txtTransportAddress
        '
        Me.txtTransportAddress.Enabled = False
        Me.txtTransportAddress.Location = New System.Drawing.Point(128, 43)
        Me.txtTransportAddress.Name = "txtTransportAddress"
        Me.txtTransportAddress.ReadOnly = True
        Me.txtTransportAddress.Size = New System.Drawing.Size(636, 22)
        Me.txtTransportAddress.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(455, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 25)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "เบอร์โทร :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 25)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "ผู้ติดต่อ :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 25)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "ที่อยู่ :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 25)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "บริษัทขนส่ง :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTransport
        '
        Me.cboTransport.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboTransport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTransport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTransport.FormattingEnabled = True
        Me.cboTransport.Location = New System.Drawing.Point(128, 15)
        Me.cboTransport.Name = "cboTransport"
        Me.cboTransport.Size = New System.Drawing.Size(400, 22)
        Me.cboTransport.TabIndex = 4
        '
        'ColTransacType
        '
        Me.ColTransacType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTransacType.DataPropertyName = "TransacType"
        Me.ColTransacType.HeaderText = "Type"
        Me.ColTransacType.Name = "ColTransacType"
        Me.ColTransacType.ReadOnly = True
        Me.ColTransacType.Width = 60
        '
        'ColShipDate
        '
        Me.ColShipDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColShipDate.DataPropertyName = "ShipDate"
        DataGridViewCellStyle82.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColShipDate.DefaultCellStyle = DataGridViewCellStyle82
        Me.ColShipDate.HeaderText = "Ship Date"
        Me.ColShipDate.Name = "ColShipDate"
        Me.ColShipDate.ReadOnly = True
        Me.ColShipDate.Width = 85
        '
        'ColShipTime
        '
        Me.ColShipTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColShipTime.DataPropertyName = "ShipTime"
        DataGridViewCellStyle83.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColShipTime.DefaultCellStyle = DataGridViewCellStyle83
        Me.ColShipTime.HeaderText = "Ship Time"
        Me.ColShipTime.Name = "ColShipTime"
        Me.ColShipTime.ReadOnly = True
        Me.ColShipTime.Width = 86
        '
        'ColDocNo
        '
        Me.ColDocNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDocNo.DataPropertyName = "DocNo"
        Me.ColDocNo.HeaderText = "Doc. No."
        Me.ColDocNo.Name = "ColDocNo"
        Me.ColDocNo.ReadOnly = True
        Me.ColDocNo.Width = 80
        '
        'Column7
        '
        Me.Column7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column7.DataPropertyName = "DocDate"
        Me.Column7.HeaderText = "Doc. Date"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 87
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column3.DataPropertyName = "RefNo"
        Me.Column3.HeaderText = "Ref. No."
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 77
        '
        'ColCustNo
        '
        Me.ColCustNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCustNo.DataPropertyName = "CustNo"
        Me.ColCustNo.HeaderText = "Customer"
        Me.ColCustNo.Name = "ColCustNo"
        Me.ColCustNo.ReadOnly = True
        Me.ColCustNo.Width = 84
        '
        'ColCustName
        '
        Me.ColCustName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCustName.DataPropertyName = "CustName"
        Me.ColCustName.HeaderText = "Name"
        Me.ColCustName.Name = "ColCustName"
        Me.ColCustName.ReadOnly = True
        Me.ColCustName.Width = 63
        '
        'ColTumbol
        '
        Me.ColTumbol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTumbol.DataPropertyName = "Tumbol"
        Me.ColTumbol.HeaderText = "Tumbol"
        Me.ColTumbol.Name = "ColTumbol"
        Me.ColTumbol.ReadOnly = True
        Me.ColTumbol.Width = 73
        '
        'ColAmphur
        '
        Me.ColAmphur.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAmphur.DataPropertyName = "AmphurDesc"
        Me.ColAmphur.HeaderText = "Amphur"
        Me.ColAmphur.Name = "ColAmphur"
        Me.ColAmphur.ReadOnly = True
        Me.ColAmphur.Width = 75
        '
        'ColProvince
        '
        Me.ColProvince.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColProvince.DataPropertyName = "ProvDesc"
        Me.ColProvince.HeaderText = "Province"
        Me.ColProvince.Name = "ColProvince"
        Me.ColProvince.ReadOnly = True
        Me.ColProvince.Width = 78
        '
        'ColSalesNo
        '
        Me.ColSalesNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Saleman No."
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        '
        'ColNote
        '
        Me.ColNote.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColNote.DataPropertyName = "Note"
        Me.ColNote.HeaderText = "Note 1"
        Me.ColNote.Name = "ColNote"
        Me.ColNote.ReadOnly = True
        Me.ColNote.Width = 70
        '
        'ColAddress
        '
        Me.ColAddress.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAddress.DataPropertyName = "Addr1"
        Me.ColAddress.HeaderText = "Address"
        Me.ColAddress.Name = "ColAddress"
        Me.ColAddress.ReadOnly = True
        Me.ColAddress.Visible = False
        Me.ColAddress.Width = 75
        '
        'ColAddress2
        '
        Me.ColAddress2.DataPropertyName = "Addr2"
        Me.ColAddress2.HeaderText = "Address2"
        Me.ColAddress2.Name = "ColAddress2"
        Me.ColAddress2.ReadOnly = True
        Me.ColAddress2.Visible = False
        '
        'ColPostcode
        '
        Me.ColPostcode.DataPropertyName = "Postcode"
        Me.ColPostcode.HeaderText = "Postcode"
        Me.ColPostcode.Name = "ColPostcode"
        Me.ColPostcode.ReadOnly = True
        Me.ColPostcode.Visible = False
        '
        'ColContact
        '
        Me.ColContact.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColContact.DataPropertyName = "Contact1"
        Me.ColContact.HeaderText = "Contact"
        Me.ColContact.Name = "ColContact"
        Me.ColContact.ReadOnly = True
        Me.ColContact.Visible = False
        Me.ColContact.Width = 75
        '
        'ColTel
        '
        Me.ColTel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTel.DataPropertyName = "phone"
        Me.ColTel.HeaderText = "Tel"
        Me.ColTel.Name = "ColTel"
        Me.ColTel.ReadOnly = True
        Me.ColTel.Visible = False
        Me.ColTel.Width = 49
        '
        'ColTaxID
        '
        Me.ColTaxID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTaxID.DataPropertyName = "TaxID"
        Me.ColTaxID.HeaderText = "TaxID"
        Me.ColTaxID.Name = "ColTaxID"
        Me.ColTaxID.ReadOnly = True
        Me.ColTaxID.Visible = False
        Me.ColTaxID.Width = 64
        '
        'ColTaxBranchID
        '
        Me.ColTaxBranchID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTaxBranchID.DataPropertyName = "TaxBranchID"
        Me.ColTaxBranchID.HeaderText = "TaxBranchID"
        Me.ColTaxBranchID.Name = "ColTaxBranchID"
        Me.ColTaxBranchID.ReadOnly = True
        Me.ColTaxBranchID.Visible = False
        Me.ColTaxBranchID.Width = 101
        '
        'ColShipAddr
        '
        Me.ColShipAddr.DataPropertyName = "shipaddr"
        Me.ColShipAddr.HeaderText = "ShipAddr"
        Me.ColShipAddr.Name = "ColShipAddr"
        Me.ColShipAddr.ReadOnly = True
        Me.ColShipAddr.Visible = False
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column5.DataPropertyName = "TransacType"
        Me.Column5.HeaderText = "Type"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 60
        '
        'ColShipDate2
        '
        Me.ColShipDate2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColShipDate2.DataPropertyName = "ShipDate"
        DataGridViewCellStyle84.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColShipDate2.DefaultCellStyle = DataGridViewCellStyle84
        Me.ColShipDate2.HeaderText = "Ship Date"
        Me.ColShipDate2.Name = "ColShipDate2"
        Me.ColShipDate2.ReadOnly = True
        Me.ColShipDate2.Width = 85
        '
        'ColShipTime2
        '
        Me.ColShipTime2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColShipTime2.DataPropertyName = "ShipTime"
        DataGridViewCellStyle85.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColShipTime2.DefaultCellStyle = DataGridViewCellStyle85
        Me.ColShipTime2.HeaderText = "Ship Time"
        Me.ColShipTime2.Name = "ColShipTime2"
        Me.ColShipTime2.ReadOnly = True
        Me.ColShipTime2.Width = 86
        '
        'ColDocNo2
        '
        Me.ColDocNo2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDocNo2.DataPropertyName = "DocNo"
        Me.ColDocNo2.HeaderText = "Doc. No."
        Me.ColDocNo2.Name = "ColDocNo2"
        Me.ColDocNo2.ReadOnly = True
        Me.ColDocNo2.Width = 80
        '
        'ColDocDate2
        '
        Me.ColDocDate2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDocDate2.DataPropertyName = "DocDate"
        Me.ColDocDate2.HeaderText = "Doc. Date"
        Me.ColDocDate2.Name = "ColDocDate2"
        Me.ColDocDate2.ReadOnly = True
        Me.ColDocDate2.Width = 87
        '
        'ColRefNo2
        '
        Me.ColRefNo2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColRefNo2.DataPropertyName = "RefNo"
        Me.ColRefNo2.HeaderText = "Ref. No."
        Me.ColRefNo2.Name = "ColRefNo2"
        Me.ColRefNo2.ReadOnly = True
        Me.ColRefNo2.Width = 77
        '
        'ColCustNo2
        '
        Me.ColCustNo2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCustNo2.DataPropertyName = "CustNo"
        Me.ColCustNo2.HeaderText = "Customer"
        Me.ColCustNo2.Name = "ColCustNo2"
        Me.ColCustNo2.ReadOnly = True
        Me.ColCustNo2.Width = 84
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn18.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.Width = 63
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "Tumbol"
        Me.DataGridViewTextBoxColumn19.HeaderText = "Tumbol"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Width = 73
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "AmphurDesc"
        Me.DataGridViewTextBoxColumn20.HeaderText = "Amphur"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Width = 75
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "ProvDesc"
        Me.DataGridViewTextBoxColumn21.HeaderText = "Province"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Width = 78
        '
        'ColSalesNo2
        '
        Me.ColSalesNo2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColSalesNo2.DataPropertyName = "SalesNo"
        Me.ColSalesNo2.HeaderText = "Saleman No."
        Me.ColSalesNo2.Name = "ColSalesNo2"
        Me.ColSalesNo2.ReadOnly = True
        '
        'ColNote2
        '
        Me.ColNote2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColNote2.DataPropertyName = "Note"
        Me.ColNote2.HeaderText = "Note 1"
        Me.ColNote2.Name = "ColNote2"
        Me.ColNote2.ReadOnly = True
        Me.ColNote2.Width = 70
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "addr1"
        Me.DataGridViewTextBoxColumn24.HeaderText = "Address"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Visible = False
        Me.DataGridViewTextBoxColumn24.Width = 75
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "addr2"
        Me.Column1.HeaderText = "Addr2"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "postcode"
        Me.Column4.HeaderText = "PostCode"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Visible = False
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "Contact1"
        Me.DataGridViewTextBoxColumn25.HeaderText = "Contact"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Visible = False
        Me.DataGridViewTextBoxColumn25.Width = 75
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "phone"
        Me.DataGridViewTextBoxColumn26.HeaderText = "Tel"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.Visible = False
        Me.DataGridViewTextBoxColumn26.Width = 49
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "TaxID"
        Me.DataGridViewTextBoxColumn27.HeaderText = "TaxID"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.Visible = False
        Me.DataGridViewTextBoxColumn27.Width = 64
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "TaxBranchID"
        Me.DataGridViewTextBoxColumn28.HeaderText = "TaxBranchID"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.Visible = False
        Me.DataGridViewTextBoxColumn28.Width = 101
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "shipaddr"
        Me.Column6.HeaderText = "ShipAddr"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Visible = False
        '
        'frmTransportView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 761)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.MinimizeBox = False
        Me.Name = "frmTransportView"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transport View"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlFinish.ResumeLayout(False)
        Me.pnlFinish.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.pnlCustomer.ResumeLayout(False)
        Me.pnlCustomer.PerformLayout()
        Me.pnlDetail2.ResumeLayout(False)
        CType(Me.dgvInvoiceDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.pnlDetailSummary.ResumeLayout(False)
        CType(Me.dgvInvoiceDetailSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDetailSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFactory.ResumeLayout(False)
        Me.pnlFactory.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.pnlTransport.ResumeLayout(False)
        Me.pnlTransport.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
