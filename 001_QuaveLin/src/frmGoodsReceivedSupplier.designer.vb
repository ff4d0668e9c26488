Partial Class frmGoodsReceivedSupplier
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.gbxDocument = New System.Windows.Forms.GroupBox()
        Me.pnlRefInvoice = New System.Windows.Forms.Panel()
        Me.txtRefInvNo = New System.Windows.Forms.TextBox()
        Me.dtpRefInvDate = New System.Windows.Forms.DateTimePicker()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblExportStatus = New System.Windows.Forms.Label()
        Me.pnlRef = New System.Windows.Forms.Panel()
        Me.btnLookupRefDocNo = New System.Windows.Forms.Button()
        Me.lblDocNo = New System.Windows.Forms.Label()
        Me.DTPDocDate = New System.Windows.Forms.DateTimePicker()
        Me.dtRefDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRefDocNo = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDocStatus = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.pnlWarehouse = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtWarehouse = New System.Windows.Forms.TextBox()
        Me.btnLookupWarehouse = New System.Windows.Forms.Button()
        Me.lblWarehouse = New System.Windows.Forms.Label()
        Me.pnlSupplier = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSupplier = New System.Windows.Forms.TextBox()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.btnLookupSupplier = New System.Windows.Forms.Button()
        Me.gbProduct = New System.Windows.Forms.GroupBox()
        Me.chbIsFree = New System.Windows.Forms.CheckBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lbAmount = New System.Windows.Forms.Label()
        Me.gbDiscount = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtDiscBaht = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtTotalAmtDisc = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtPer3 = New System.Windows.Forms.TextBox()
        Me.txtPer2 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtPer1 = New System.Windows.Forms.TextBox()
        Me.lblSeq = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.btnLookupItem = New System.Windows.Forms.Button()
        Me.lbItemDesc = New System.Windows.Forms.Label()
        Me.lbCurrentStock = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.ComboUnit = New System.Windows.Forms.ComboBox()
        Me.btnAddItem = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnDeleteItem = New System.Windows.Forms.Button()
        Me.btnEditItem = New System.Windows.Forms.Button()
        Me.gbStockStatus = New System.Windows.Forms.GroupBox()
        Me.lblUpdateStk = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnUpdateStk = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbTotalVolume = New System.Windows.Forms.Label()
        Me.lbTotalCurrentVolume = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lbTotalRequisVolume = New System.Windows.Forms.Label()
        Me.lbTotalRequisWeight = New System.Windows.Forms.Label()
        Me.lbTotalWeight = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lbTotalCurrentWeight = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblLastModified = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnAddAllPending = New System.Windows.Forms.Button()
        Me.dgvGoodsReceived = New System.Windows.Forms.DataGridView()
        Me.colSeq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColIsFree = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colPoQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colReceived = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPending = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colReceiving = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnitCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnitFactor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnitName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotalDisc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNetAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotalIncVat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPerDisc1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPerDisc2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPerDisc3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPerBaht = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPoQty2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColReceived2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPending2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColReceiving2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCurrentStock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColStockQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDiscLevel1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDiscLevel2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDiscLevel3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemDiscPerAmtX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemDiscBaht = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemDiscBahtX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnPO_View = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtBillDiscPer = New System.Windows.Forms.TextBox()
        Me.txtBillDiscBaht = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lbBeforeVat = New System.Windows.Forms.Label()
        Me.lblBillDiscount = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lbAmtSubTotal1 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lbAmtSubTotal = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lbVatAmt = New System.Windows.Forms.Label()
        Me.lbNetAmt = New System.Windows.Forms.Label()
        Me.gbVatType = New System.Windows.Forms.GroupBox()
        Me.cmbPurchaseVatType = New System.Windows.Forms.ComboBox()
        Me.lblNetNonVat = New System.Windows.Forms.Label()
        Me.btnApproved = New System.Windows.Forms.Button()
        Me.gbxDocument.SuspendLayout()
        Me.pnlRefInvoice.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.pnlWarehouse.SuspendLayout()
        Me.pnlSupplier.SuspendLayout()
        Me.gbProduct.SuspendLayout()
        Me.gbDiscount.SuspendLayout()
        Me.gbStockStatus.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvGoodsReceived, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.gbVatType.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.AutoSize = True
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(434, 30)
        Me.XpCaption1.TabIndex = 0
        Me.XpCaption1.Text = "41. Goods Received from Supplier [Supplier -> Warehouse]"
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDocument.Controls.Add(Me.pnlRefInvoice)
        Me.gbxDocument.Controls.Add(Me.Label16)
        Me.gbxDocument.Controls.Add(Me.lblExportStatus)
        Me.gbxDocument.Controls.Add(Me.pnlRef)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Controls.Add(Me.txtNote)
        Me.gbxDocument.Controls.Add(Me.Label25)
        Me.gbxDocument.Controls.Add(Me.pnlWarehouse)
        Me.gbxDocument.Controls.Add(Me.pnlSupplier)
        Me.gbxDocument.Location = New System.Drawing.Point(12, 48)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(1118, 125)
        Me.gbxDocument.TabIndex = 0
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document Information"
        '
        'pnlRefInvoice
        '
        Me.pnlRefInvoice.Controls.Add(Me.txtRefInvNo)
        Me.pnlRefInvoice.Controls.Add(Me.dtpRefInvDate)
        Me.pnlRefInvoice.Controls.Add(Me.Label26)
        Me.pnlRefInvoice.Controls.Add(Me.Label23)
        Me.pnlRefInvoice.Location = New System.Drawing.Point(539, 14)
        Me.pnlRefInvoice.Name = "pnlRefInvoice"
        Me.pnlRefInvoice.Size = New System.Drawing.Size(286, 51)
        Me.pnlRefInvoice.TabIndex = 52
        '
        'txtRefInvNo
        '
        Me.txtRefInvNo.BackColor = System.Drawing.Color.Pink
        Me.txtRefInvNo.Location = New System.Drawing.Point(150, 3)
        Me.txtRefInvNo.MaxLength = 15
        Me.txtRefInvNo.Name = "txtRefInvNo"
        Me.txtRefInvNo.Size = New System.Drawing.Size(130, 21)
        Me.txtRefInvNo.TabIndex = 48
        Me.txtRefInvNo.Text = "txtRefInvNo"
        '
        'dtpRefInvDate
        '
        Me.dtpRefInvDate.CustomFormat = "dd MMMM yyyy"
        Me.dtpRefInvDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRefInvDate.Location = New System.Drawing.Point(150, 27)
        Me.dtpRefInvDate.Name = "dtpRefInvDate"
        Me.dtpRefInvDate.Size = New System.Drawing.Size(130, 21)
        Me.dtpRefInvDate.TabIndex = 51
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(9, 5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(136, 20)
        Me.Label26.TabIndex = 50
        Me.Label26.Text = "Referent Invoice No. :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(9, 27)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(135, 20)
        Me.Label23.TabIndex = 49
        Me.Label23.Text = "Referent Invoice Date :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(903, 39)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 50
        Me.Label16.Text = "Export Status :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.Visible = False
        '
        'lblExportStatus
        '
        Me.lblExportStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExportStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExportStatus.Enabled = False
        Me.lblExportStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblExportStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblExportStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Location = New System.Drawing.Point(981, 37)
        Me.lblExportStatus.Name = "lblExportStatus"
        Me.lblExportStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblExportStatus.TabIndex = 51
        Me.lblExportStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Visible = False
        '
        'pnlRef
        '
        Me.pnlRef.Controls.Add(Me.btnLookupRefDocNo)
        Me.pnlRef.Controls.Add(Me.lblDocNo)
        Me.pnlRef.Controls.Add(Me.DTPDocDate)
        Me.pnlRef.Controls.Add(Me.dtRefDocDate)
        Me.pnlRef.Controls.Add(Me.Label5)
        Me.pnlRef.Controls.Add(Me.Label11)
        Me.pnlRef.Controls.Add(Me.Label2)
        Me.pnlRef.Controls.Add(Me.txtRefDocNo)
        Me.pnlRef.Controls.Add(Me.Label13)
        Me.pnlRef.Location = New System.Drawing.Point(6, 14)
        Me.pnlRef.Name = "pnlRef"
        Me.pnlRef.Size = New System.Drawing.Size(532, 52)
        Me.pnlRef.TabIndex = 49
        '
        'btnLookupRefDocNo
        '
        Me.btnLookupRefDocNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupRefDocNo.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupRefDocNo.Location = New System.Drawing.Point(505, 2)
        Me.btnLookupRefDocNo.Name = "btnLookupRefDocNo"
        Me.btnLookupRefDocNo.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupRefDocNo.TabIndex = 39
        Me.btnLookupRefDocNo.TabStop = False
        '
        'lblDocNo
        '
        Me.lblDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocNo.ForeColor = System.Drawing.Color.Black
        Me.lblDocNo.Location = New System.Drawing.Point(100, 3)
        Me.lblDocNo.Name = "lblDocNo"
        Me.lblDocNo.Size = New System.Drawing.Size(130, 20)
        Me.lblDocNo.TabIndex = 27
        Me.lblDocNo.Text = "lblDocNo"
        Me.lblDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DTPDocDate
        '
        Me.DTPDocDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPDocDate.Location = New System.Drawing.Point(100, 27)
        Me.DTPDocDate.Name = "DTPDocDate"
        Me.DTPDocDate.Size = New System.Drawing.Size(130, 21)
        Me.DTPDocDate.TabIndex = 29
        '
        'dtRefDocDate
        '
        Me.dtRefDocDate.CustomFormat = "dd MMMM yyyy"
        Me.dtRefDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtRefDocDate.Location = New System.Drawing.Point(373, 27)
        Me.dtRefDocDate.Name = "dtRefDocDate"
        Me.dtRefDocDate.Size = New System.Drawing.Size(130, 21)
        Me.dtRefDocDate.TabIndex = 47
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(232, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 20)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Referent Document Date :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Document No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRefDocNo
        '
        Me.txtRefDocNo.Enabled = False
        Me.txtRefDocNo.Location = New System.Drawing.Point(373, 3)
        Me.txtRefDocNo.MaxLength = 15
        Me.txtRefDocNo.Name = "txtRefDocNo"
        Me.txtRefDocNo.Size = New System.Drawing.Size(130, 21)
        Me.txtRefDocNo.TabIndex = 0
        Me.txtRefDocNo.Text = "txtRefNo"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(232, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Referent Document No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(864, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 16)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Document Status :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDocStatus
        '
        Me.lblDocStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblDocStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDocStatus.Location = New System.Drawing.Point(981, 14)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblDocStatus.TabIndex = 48
        Me.lblDocStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(541, 79)
        Me.txtNote.MaxLength = 300
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(571, 40)
        Me.txtNote.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label25.Location = New System.Drawing.Point(544, 63)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 13)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlWarehouse
        '
        Me.pnlWarehouse.Controls.Add(Me.Label7)
        Me.pnlWarehouse.Controls.Add(Me.txtWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.btnLookupWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.lblWarehouse)
        Me.pnlWarehouse.Location = New System.Drawing.Point(6, 89)
        Me.pnlWarehouse.Name = "pnlWarehouse"
        Me.pnlWarehouse.Size = New System.Drawing.Size(506, 26)
        Me.pnlWarehouse.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(13, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 16)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Warehouse :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWarehouse
        '
        Me.txtWarehouse.BackColor = System.Drawing.Color.Pink
        Me.txtWarehouse.Location = New System.Drawing.Point(100, 3)
        Me.txtWarehouse.MaxLength = 10
        Me.txtWarehouse.Name = "txtWarehouse"
        Me.txtWarehouse.Size = New System.Drawing.Size(100, 21)
        Me.txtWarehouse.TabIndex = 0
        Me.txtWarehouse.Text = "txtWarehouse"
        '
        'btnLookupWarehouse
        '
        Me.btnLookupWarehouse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupWarehouse.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupWarehouse.Location = New System.Drawing.Point(202, 2)
        Me.btnLookupWarehouse.Name = "btnLookupWarehouse"
        Me.btnLookupWarehouse.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupWarehouse.TabIndex = 38
        Me.btnLookupWarehouse.TabStop = False
        '
        'lblWarehouse
        '
        Me.lblWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.lblWarehouse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblWarehouse.ForeColor = System.Drawing.Color.Black
        Me.lblWarehouse.Location = New System.Drawing.Point(226, 3)
        Me.lblWarehouse.Name = "lblWarehouse"
        Me.lblWarehouse.Size = New System.Drawing.Size(221, 20)
        Me.lblWarehouse.TabIndex = 37
        Me.lblWarehouse.Text = "lblWarehouse"
        Me.lblWarehouse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSupplier
        '
        Me.pnlSupplier.Controls.Add(Me.Label3)
        Me.pnlSupplier.Controls.Add(Me.txtSupplier)
        Me.pnlSupplier.Controls.Add(Me.lblSupplier)
        Me.pnlSupplier.Controls.Add(Me.btnLookupSupplier)
        Me.pnlSupplier.Location = New System.Drawing.Point(6, 64)
        Me.pnlSupplier.Name = "pnlSupplier"
        Me.pnlSupplier.Size = New System.Drawing.Size(506, 26)
        Me.pnlSupplier.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(13, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 16)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Supplier :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSupplier
        '
        Me.txtSupplier.BackColor = System.Drawing.Color.Pink
        Me.txtSupplier.Location = New System.Drawing.Point(100, 3)
        Me.txtSupplier.MaxLength = 10
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Size = New System.Drawing.Size(100, 21)
        Me.txtSupplier.TabIndex = 0
        Me.txtSupplier.Text = "txtSupplier"
        '
        'lblSupplier
        '
        Me.lblSupplier.BackColor = System.Drawing.SystemColors.Control
        Me.lblSupplier.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSupplier.ForeColor = System.Drawing.Color.Black
        Me.lblSupplier.Location = New System.Drawing.Point(226, 3)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(221, 20)
        Me.lblSupplier.TabIndex = 31
        Me.lblSupplier.Text = "lblSupplier"
        Me.lblSupplier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupSupplier
        '
        Me.btnLookupSupplier.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSupplier.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupSupplier.Location = New System.Drawing.Point(202, 2)
        Me.btnLookupSupplier.Name = "btnLookupSupplier"
        Me.btnLookupSupplier.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSupplier.TabIndex = 33
        Me.btnLookupSupplier.TabStop = False
        '
        'gbProduct
        '
        Me.gbProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbProduct.Controls.Add(Me.chbIsFree)
        Me.gbProduct.Controls.Add(Me.txtPrice)
        Me.gbProduct.Controls.Add(Me.Label30)
        Me.gbProduct.Controls.Add(Me.lbAmount)
        Me.gbProduct.Controls.Add(Me.gbDiscount)
        Me.gbProduct.Controls.Add(Me.lblSeq)
        Me.gbProduct.Controls.Add(Me.txtItemCode)
        Me.gbProduct.Controls.Add(Me.btnLookupItem)
        Me.gbProduct.Controls.Add(Me.lbItemDesc)
        Me.gbProduct.Controls.Add(Me.lbCurrentStock)
        Me.gbProduct.Controls.Add(Me.txtQty)
        Me.gbProduct.Controls.Add(Me.ComboUnit)
        Me.gbProduct.Controls.Add(Me.btnAddItem)
        Me.gbProduct.Controls.Add(Me.Label15)
        Me.gbProduct.Controls.Add(Me.Label4)
        Me.gbProduct.Controls.Add(Me.Label12)
        Me.gbProduct.Controls.Add(Me.Label6)
        Me.gbProduct.Controls.Add(Me.Label10)
        Me.gbProduct.Controls.Add(Me.Label9)
        Me.gbProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProduct.Location = New System.Drawing.Point(12, 179)
        Me.gbProduct.Name = "gbProduct"
        Me.gbProduct.Size = New System.Drawing.Size(942, 111)
        Me.gbProduct.TabIndex = 1
        Me.gbProduct.TabStop = False
        Me.gbProduct.Text = "Product Information"
        '
        'chbIsFree
        '
        Me.chbIsFree.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbIsFree.Location = New System.Drawing.Point(441, 34)
        Me.chbIsFree.Name = "chbIsFree"
        Me.chbIsFree.Size = New System.Drawing.Size(60, 17)
        Me.chbIsFree.TabIndex = 37
        Me.chbIsFree.Text = "Free"
        Me.chbIsFree.UseVisualStyleBackColor = True
        '
        'txtPrice
        '
        Me.txtPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrice.Location = New System.Drawing.Point(782, 31)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(70, 21)
        Me.txtPrice.TabIndex = 20
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(861, 15)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(75, 13)
        Me.Label30.TabIndex = 19
        Me.Label30.Text = "Amount"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbAmount
        '
        Me.lbAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbAmount.Location = New System.Drawing.Point(858, 31)
        Me.lbAmount.Name = "lbAmount"
        Me.lbAmount.Size = New System.Drawing.Size(75, 20)
        Me.lbAmount.TabIndex = 18
        Me.lbAmount.Text = "lbAmount"
        Me.lbAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbDiscount
        '
        Me.gbDiscount.Controls.Add(Me.Label19)
        Me.gbDiscount.Controls.Add(Me.txtDiscBaht)
        Me.gbDiscount.Controls.Add(Me.Label17)
        Me.gbDiscount.Controls.Add(Me.txtTotalAmtDisc)
        Me.gbDiscount.Controls.Add(Me.Label27)
        Me.gbDiscount.Controls.Add(Me.Label28)
        Me.gbDiscount.Controls.Add(Me.txtPer3)
        Me.gbDiscount.Controls.Add(Me.txtPer2)
        Me.gbDiscount.Controls.Add(Me.Label29)
        Me.gbDiscount.Controls.Add(Me.txtPer1)
        Me.gbDiscount.ForeColor = System.Drawing.Color.Blue
        Me.gbDiscount.Location = New System.Drawing.Point(7, 59)
        Me.gbDiscount.Name = "gbDiscount"
        Me.gbDiscount.Size = New System.Drawing.Size(576, 46)
        Me.gbDiscount.TabIndex = 16
        Me.gbDiscount.TabStop = False
        Me.gbDiscount.Text = "Discount"
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(270, 22)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(51, 13)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "Amount :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDiscBaht
        '
        Me.txtDiscBaht.Location = New System.Drawing.Point(324, 20)
        Me.txtDiscBaht.Name = "txtDiscBaht"
        Me.txtDiscBaht.Size = New System.Drawing.Size(64, 21)
        Me.txtDiscBaht.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(400, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(83, 13)
        Me.Label17.TabIndex = 17
        Me.Label17.Text = "Total Discount :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTotalAmtDisc
        '
        Me.txtTotalAmtDisc.Enabled = False
        Me.txtTotalAmtDisc.Location = New System.Drawing.Point(486, 20)
        Me.txtTotalAmtDisc.Name = "txtTotalAmtDisc"
        Me.txtTotalAmtDisc.Size = New System.Drawing.Size(64, 21)
        Me.txtTotalAmtDisc.TabIndex = 16
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(181, 22)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 13)
        Me.Label27.TabIndex = 15
        Me.Label27.Text = "%3"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(91, 22)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 13)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "%2"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPer3
        '
        Me.txtPer3.Location = New System.Drawing.Point(208, 20)
        Me.txtPer3.Name = "txtPer3"
        Me.txtPer3.Size = New System.Drawing.Size(53, 21)
        Me.txtPer3.TabIndex = 4
        '
        'txtPer2
        '
        Me.txtPer2.Location = New System.Drawing.Point(118, 19)
        Me.txtPer2.Name = "txtPer2"
        Me.txtPer2.Size = New System.Drawing.Size(53, 21)
        Me.txtPer2.TabIndex = 3
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(5, 22)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(24, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "%1"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPer1
        '
        Me.txtPer1.Location = New System.Drawing.Point(32, 19)
        Me.txtPer1.Name = "txtPer1"
        Me.txtPer1.Size = New System.Drawing.Size(53, 21)
        Me.txtPer1.TabIndex = 2
        '
        'lblSeq
        '
        Me.lblSeq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeq.Location = New System.Drawing.Point(6, 32)
        Me.lblSeq.Name = "lblSeq"
        Me.lblSeq.Size = New System.Drawing.Size(26, 20)
        Me.lblSeq.TabIndex = 0
        Me.lblSeq.Text = "lblSeq"
        Me.lblSeq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.Color.Pink
        Me.txtItemCode.Location = New System.Drawing.Point(35, 32)
        Me.txtItemCode.MaxLength = 16
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(100, 21)
        Me.txtItemCode.TabIndex = 0
        Me.txtItemCode.Text = "txtItemCode"
        '
        'btnLookupItem
        '
        Me.btnLookupItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupItem.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupItem.Location = New System.Drawing.Point(136, 31)
        Me.btnLookupItem.Name = "btnLookupItem"
        Me.btnLookupItem.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupItem.TabIndex = 3
        Me.btnLookupItem.TabStop = False
        '
        'lbItemDesc
        '
        Me.lbItemDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbItemDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lbItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemDesc.Location = New System.Drawing.Point(159, 32)
        Me.lbItemDesc.Name = "lbItemDesc"
        Me.lbItemDesc.Size = New System.Drawing.Size(276, 20)
        Me.lbItemDesc.TabIndex = 5
        Me.lbItemDesc.Text = "lbItemDesc"
        Me.lbItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCurrentStock
        '
        Me.lbCurrentStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCurrentStock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCurrentStock.Location = New System.Drawing.Point(503, 32)
        Me.lbCurrentStock.Name = "lbCurrentStock"
        Me.lbCurrentStock.Size = New System.Drawing.Size(120, 20)
        Me.lbCurrentStock.TabIndex = 7
        Me.lbCurrentStock.Text = "lbCurrentStock"
        Me.lbCurrentStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQty
        '
        Me.txtQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQty.BackColor = System.Drawing.Color.Pink
        Me.txtQty.Location = New System.Drawing.Point(645, 32)
        Me.txtQty.MaxLength = 6
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(45, 21)
        Me.txtQty.TabIndex = 1
        Me.txtQty.Text = "0000"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ComboUnit
        '
        Me.ComboUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboUnit.BackColor = System.Drawing.Color.Pink
        Me.ComboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(696, 32)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(80, 21)
        Me.ComboUnit.TabIndex = 2
        '
        'btnAddItem
        '
        Me.btnAddItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Location = New System.Drawing.Point(801, 73)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(133, 30)
        Me.btnAddItem.TabIndex = 3
        Me.btnAddItem.Text = "Add Item"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(782, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Cost Price"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(696, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Unit"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(605, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Receive Quantity"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(505, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Current Quantity"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(163, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Description"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(38, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Item Code"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Location = New System.Drawing.Point(185, 489)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "F2 : Lookup"
        Me.Label8.Visible = False
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.Location = New System.Drawing.Point(98, 475)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(80, 30)
        Me.btnDeleteItem.TabIndex = 4
        Me.btnDeleteItem.TabStop = False
        Me.btnDeleteItem.Text = "Delete Item"
        '
        'btnEditItem
        '
        Me.btnEditItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditItem.Location = New System.Drawing.Point(12, 475)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(80, 30)
        Me.btnEditItem.TabIndex = 3
        Me.btnEditItem.TabStop = False
        Me.btnEditItem.Text = "Edit Item"
        '
        'gbStockStatus
        '
        Me.gbStockStatus.Controls.Add(Me.lblUpdateStk)
        Me.gbStockStatus.Controls.Add(Me.Label14)
        Me.gbStockStatus.Controls.Add(Me.btnUpdateStk)
        Me.gbStockStatus.Location = New System.Drawing.Point(728, 5)
        Me.gbStockStatus.Name = "gbStockStatus"
        Me.gbStockStatus.Size = New System.Drawing.Size(215, 44)
        Me.gbStockStatus.TabIndex = 6
        Me.gbStockStatus.TabStop = False
        Me.gbStockStatus.Text = "Stock"
        '
        'lblUpdateStk
        '
        Me.lblUpdateStk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdateStk.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblUpdateStk.ForeColor = System.Drawing.Color.Red
        Me.lblUpdateStk.Location = New System.Drawing.Point(57, 12)
        Me.lblUpdateStk.Name = "lblUpdateStk"
        Me.lblUpdateStk.Size = New System.Drawing.Size(40, 28)
        Me.lblUpdateStk.TabIndex = 12
        Me.lblUpdateStk.Text = "No"
        Me.lblUpdateStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Status :"
        '
        'btnUpdateStk
        '
        Me.btnUpdateStk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUpdateStk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdateStk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnUpdateStk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUpdateStk.Location = New System.Drawing.Point(104, 10)
        Me.btnUpdateStk.Name = "btnUpdateStk"
        Me.btnUpdateStk.Size = New System.Drawing.Size(100, 30)
        Me.btnUpdateStk.TabIndex = 0
        Me.btnUpdateStk.Text = "Update Stock"
        Me.btnUpdateStk.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.lbTotalVolume)
        Me.Panel1.Controls.Add(Me.lbTotalCurrentVolume)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.lbTotalRequisVolume)
        Me.Panel1.Controls.Add(Me.lbTotalRequisWeight)
        Me.Panel1.Controls.Add(Me.lbTotalWeight)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.lbTotalCurrentWeight)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Location = New System.Drawing.Point(74, 421)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(47, 19)
        Me.Panel1.TabIndex = 39
        Me.Panel1.Visible = False
        '
        'lbTotalVolume
        '
        Me.lbTotalVolume.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbTotalVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbTotalVolume.ForeColor = System.Drawing.Color.Navy
        Me.lbTotalVolume.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbTotalVolume.Location = New System.Drawing.Point(-73, -32)
        Me.lbTotalVolume.Name = "lbTotalVolume"
        Me.lbTotalVolume.Size = New System.Drawing.Size(117, 23)
        Me.lbTotalVolume.TabIndex = 15
        Me.lbTotalVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbTotalCurrentVolume
        '
        Me.lbTotalCurrentVolume.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalCurrentVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbTotalCurrentVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbTotalCurrentVolume.ForeColor = System.Drawing.Color.Navy
        Me.lbTotalCurrentVolume.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbTotalCurrentVolume.Location = New System.Drawing.Point(-267, -32)
        Me.lbTotalCurrentVolume.Name = "lbTotalCurrentVolume"
        Me.lbTotalCurrentVolume.Size = New System.Drawing.Size(94, 23)
        Me.lbTotalCurrentVolume.TabIndex = 17
        Me.lbTotalCurrentVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Location = New System.Drawing.Point(-348, -27)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(75, 13)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "Total Volume :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbTotalRequisVolume
        '
        Me.lbTotalRequisVolume.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalRequisVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbTotalRequisVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbTotalRequisVolume.ForeColor = System.Drawing.Color.Navy
        Me.lbTotalRequisVolume.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbTotalRequisVolume.Location = New System.Drawing.Point(-170, -32)
        Me.lbTotalRequisVolume.Name = "lbTotalRequisVolume"
        Me.lbTotalRequisVolume.Size = New System.Drawing.Size(94, 23)
        Me.lbTotalRequisVolume.TabIndex = 19
        Me.lbTotalRequisVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbTotalRequisWeight
        '
        Me.lbTotalRequisWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalRequisWeight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbTotalRequisWeight.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbTotalRequisWeight.ForeColor = System.Drawing.Color.Navy
        Me.lbTotalRequisWeight.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbTotalRequisWeight.Location = New System.Drawing.Point(-170, -7)
        Me.lbTotalRequisWeight.Name = "lbTotalRequisWeight"
        Me.lbTotalRequisWeight.Size = New System.Drawing.Size(94, 23)
        Me.lbTotalRequisWeight.TabIndex = 25
        Me.lbTotalRequisWeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbTotalWeight
        '
        Me.lbTotalWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalWeight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbTotalWeight.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbTotalWeight.ForeColor = System.Drawing.Color.Navy
        Me.lbTotalWeight.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbTotalWeight.Location = New System.Drawing.Point(-73, -7)
        Me.lbTotalWeight.Name = "lbTotalWeight"
        Me.lbTotalWeight.Size = New System.Drawing.Size(117, 23)
        Me.lbTotalWeight.TabIndex = 21
        Me.lbTotalWeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Location = New System.Drawing.Point(-348, -2)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(75, 13)
        Me.Label24.TabIndex = 22
        Me.Label24.Text = "Total Weight :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbTotalCurrentWeight
        '
        Me.lbTotalCurrentWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalCurrentWeight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbTotalCurrentWeight.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbTotalCurrentWeight.ForeColor = System.Drawing.Color.Navy
        Me.lbTotalCurrentWeight.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbTotalCurrentWeight.Location = New System.Drawing.Point(-267, -7)
        Me.lbTotalCurrentWeight.Name = "lbTotalCurrentWeight"
        Me.lbTotalCurrentWeight.Size = New System.Drawing.Size(94, 23)
        Me.lbTotalCurrentWeight.TabIndex = 23
        Me.lbTotalCurrentWeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Location = New System.Drawing.Point(-43, -47)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 13)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "GrandTotal"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(-242, -47)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(39, 13)
        Me.Label21.TabIndex = 27
        Me.Label21.Text = "OnVan"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.Location = New System.Drawing.Point(-144, -47)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(39, 13)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "Requis"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'lblLastModified
        '
        Me.lblLastModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastModified.Enabled = False
        Me.lblLastModified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLastModified.ForeColor = System.Drawing.Color.Green
        Me.lblLastModified.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastModified.Location = New System.Drawing.Point(4, 3)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.Size = New System.Drawing.Size(166, 23)
        Me.lblLastModified.TabIndex = 40
        Me.lblLastModified.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLastModified.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnAddAllPending)
        Me.GroupBox1.Location = New System.Drawing.Point(960, 178)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(170, 112)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Received all pending  quantity"
        '
        'btnAddAllPending
        '
        Me.btnAddAllPending.BackColor = System.Drawing.Color.YellowGreen
        Me.btnAddAllPending.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAllPending.Location = New System.Drawing.Point(6, 53)
        Me.btnAddAllPending.Name = "btnAddAllPending"
        Me.btnAddAllPending.Size = New System.Drawing.Size(157, 41)
        Me.btnAddAllPending.TabIndex = 4
        Me.btnAddAllPending.Text = "Add all pending quantity"
        Me.btnAddAllPending.UseVisualStyleBackColor = False
        '
        'dgvGoodsReceived
        '
        Me.dgvGoodsReceived.AllowUserToAddRows = False
        Me.dgvGoodsReceived.AllowUserToDeleteRows = False
        Me.dgvGoodsReceived.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dgvGoodsReceived.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvGoodsReceived.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGoodsReceived.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvGoodsReceived.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGoodsReceived.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeq, Me.colItemCode, Me.colDesc, Me.ColIsFree, Me.colPoQty, Me.colReceived, Me.colPending, Me.colReceiving, Me.colUnitCode, Me.colUnitFactor, Me.colUnitName, Me.colPrice, Me.colAmount, Me.colTotalDisc, Me.colNetAmt, Me.colVat, Me.colTotalIncVat, Me.ColPerDisc1, Me.ColPerDisc2, Me.ColPerDisc3, Me.ColPerBaht, Me.colPoQty2, Me.ColReceived2, Me.ColPending2, Me.ColReceiving2, Me.ColCurrentStock, Me.ColStockQty, Me.colDiscLevel1, Me.colDiscLevel2, Me.colDiscLevel3, Me.colItemDiscPerAmtX, Me.colItemDiscBaht, Me.colItemDiscBahtX})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGoodsReceived.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvGoodsReceived.EnableHeadersVisualStyles = False
        Me.dgvGoodsReceived.Location = New System.Drawing.Point(12, 296)
        Me.dgvGoodsReceived.MultiSelect = False
        Me.dgvGoodsReceived.Name = "dgvGoodsReceived"
        Me.dgvGoodsReceived.ReadOnly = True
        Me.dgvGoodsReceived.RowHeadersVisible = False
        Me.dgvGoodsReceived.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvGoodsReceived.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGoodsReceived.Size = New System.Drawing.Size(1119, 119)
        Me.dgvGoodsReceived.TabIndex = 80
        '
        'colSeq
        '
        Me.colSeq.DataPropertyName = "Seq"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSeq.DefaultCellStyle = DataGridViewCellStyle11
        Me.colSeq.HeaderText = "#"
        Me.colSeq.Name = "colSeq"
        Me.colSeq.ReadOnly = True
        Me.colSeq.Width = 30
        '
        'colItemCode
        '
        Me.colItemCode.DataPropertyName = "ItemCode"
        Me.colItemCode.HeaderText = "Item Code"
        Me.colItemCode.Name = "colItemCode"
        Me.colItemCode.ReadOnly = True
        '
        'colDesc
        '
        Me.colDesc.DataPropertyName = "ItemDesc"
        Me.colDesc.HeaderText = "Description"
        Me.colDesc.Name = "colDesc"
        Me.colDesc.ReadOnly = True
        Me.colDesc.Width = 300
        '
        'ColIsFree
        '
        Me.ColIsFree.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ColIsFree.HeaderText = "Free"
        Me.ColIsFree.Name = "ColIsFree"
        Me.ColIsFree.ReadOnly = True
        Me.ColIsFree.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColIsFree.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColIsFree.Width = 54
        '
        'colPoQty
        '
        Me.colPoQty.DataPropertyName = "Qty"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPoQty.DefaultCellStyle = DataGridViewCellStyle12
        Me.colPoQty.HeaderText = "PO Quantity"
        Me.colPoQty.Name = "colPoQty"
        Me.colPoQty.ReadOnly = True
        '
        'colReceived
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colReceived.DefaultCellStyle = DataGridViewCellStyle13
        Me.colReceived.HeaderText = "Received"
        Me.colReceived.Name = "colReceived"
        Me.colReceived.ReadOnly = True
        '
        'colPending
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPending.DefaultCellStyle = DataGridViewCellStyle14
        Me.colPending.HeaderText = "Pending"
        Me.colPending.Name = "colPending"
        Me.colPending.ReadOnly = True
        '
        'colReceiving
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colReceiving.DefaultCellStyle = DataGridViewCellStyle15
        Me.colReceiving.HeaderText = "Receive"
        Me.colReceiving.Name = "colReceiving"
        Me.colReceiving.ReadOnly = True
        '
        'colUnitCode
        '
        Me.colUnitCode.DataPropertyName = "UnitCode"
        Me.colUnitCode.HeaderText = "UnitCode"
        Me.colUnitCode.Name = "colUnitCode"
        Me.colUnitCode.ReadOnly = True
        Me.colUnitCode.Visible = False
        '
        'colUnitFactor
        '
        Me.colUnitFactor.DataPropertyName = "UnitFactor"
        Me.colUnitFactor.HeaderText = "UnitFactor"
        Me.colUnitFactor.Name = "colUnitFactor"
        Me.colUnitFactor.ReadOnly = True
        Me.colUnitFactor.Visible = False
        '
        'colUnitName
        '
        Me.colUnitName.DataPropertyName = "UnitName"
        Me.colUnitName.HeaderText = "Unit"
        Me.colUnitName.Name = "colUnitName"
        Me.colUnitName.ReadOnly = True
        '
        'colPrice
        '
        Me.colPrice.DataPropertyName = "Price"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPrice.DefaultCellStyle = DataGridViewCellStyle16
        Me.colPrice.HeaderText = "Price"
        Me.colPrice.Name = "colPrice"
        Me.colPrice.ReadOnly = True
        '
        'colAmount
        '
        Me.colAmount.DataPropertyName = "Amount"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAmount.DefaultCellStyle = DataGridViewCellStyle18
        Me.colAmount.HeaderText = "Amount"
        Me.colAmount.Name = "colAmount"
        Me.colAmount.ReadOnly = True
        '
        'colTotalDisc
        '
        Me.colTotalDisc.DataPropertyName = "Discount"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTotalDisc.DefaultCellStyle = DataGridViewCellStyle19
        Me.colTotalDisc.HeaderText = "Total Discount"
        Me.colTotalDisc.Name = "colTotalDisc"
        Me.colTotalDisc.ReadOnly = True
        Me.colTotalDisc.Width = 120
        '
        'colNetAmt
        '
        Me.colNetAmt.DataPropertyName = "NetAmount"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colNetAmt.DefaultCellStyle = DataGridViewCellStyle20
        Me.colNetAmt.HeaderText = "Net Amount"
        Me.colNetAmt.Name = "colNetAmt"
        Me.colNetAmt.ReadOnly = True
        '
        'colVat
        '
        Me.colVat.DataPropertyName = "VatAmount"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colVat.DefaultCellStyle = DataGridViewCellStyle21
        Me.colVat.HeaderText = "VAT"
        Me.colVat.Name = "colVat"
        Me.colVat.ReadOnly = True
        Me.colVat.Visible = False
        '
        'colTotalIncVat
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTotalIncVat.DefaultCellStyle = DataGridViewCellStyle22
        Me.colTotalIncVat.HeaderText = "Total Including VAT"
        Me.colTotalIncVat.Name = "colTotalIncVat"
        Me.colTotalIncVat.ReadOnly = True
        Me.colTotalIncVat.Visible = False
        Me.colTotalIncVat.Width = 150
        '
        'ColPerDisc1
        '
        Me.ColPerDisc1.HeaderText = "PerDisc1"
        Me.ColPerDisc1.Name = "ColPerDisc1"
        Me.ColPerDisc1.ReadOnly = True
        Me.ColPerDisc1.Visible = False
        '
        'ColPerDisc2
        '
        Me.ColPerDisc2.HeaderText = "PerDisc2"
        Me.ColPerDisc2.Name = "ColPerDisc2"
        Me.ColPerDisc2.ReadOnly = True
        Me.ColPerDisc2.Visible = False
        '
        'ColPerDisc3
        '
        Me.ColPerDisc3.HeaderText = "PerDisc3"
        Me.ColPerDisc3.Name = "ColPerDisc3"
        Me.ColPerDisc3.ReadOnly = True
        Me.ColPerDisc3.Visible = False
        '
        'ColPerBaht
        '
        Me.ColPerBaht.HeaderText = "PerBaht"
        Me.ColPerBaht.Name = "ColPerBaht"
        Me.ColPerBaht.ReadOnly = True
        Me.ColPerBaht.Visible = False
        '
        'colPoQty2
        '
        Me.colPoQty2.HeaderText = "PO Qty 2"
        Me.colPoQty2.Name = "colPoQty2"
        Me.colPoQty2.ReadOnly = True
        Me.colPoQty2.Visible = False
        '
        'ColReceived2
        '
        Me.ColReceived2.HeaderText = "Received2"
        Me.ColReceived2.Name = "ColReceived2"
        Me.ColReceived2.ReadOnly = True
        Me.ColReceived2.Visible = False
        '
        'ColPending2
        '
        Me.ColPending2.HeaderText = "Pending2"
        Me.ColPending2.Name = "ColPending2"
        Me.ColPending2.ReadOnly = True
        Me.ColPending2.Visible = False
        '
        'ColReceiving2
        '
        Me.ColReceiving2.HeaderText = "ColReceiving2"
        Me.ColReceiving2.Name = "ColReceiving2"
        Me.ColReceiving2.ReadOnly = True
        Me.ColReceiving2.Visible = False
        '
        'ColCurrentStock
        '
        Me.ColCurrentStock.HeaderText = "CurrentStock"
        Me.ColCurrentStock.Name = "ColCurrentStock"
        Me.ColCurrentStock.ReadOnly = True
        Me.ColCurrentStock.Visible = False
        '
        'ColStockQty
        '
        Me.ColStockQty.HeaderText = "StockQty"
        Me.ColStockQty.Name = "ColStockQty"
        Me.ColStockQty.ReadOnly = True
        Me.ColStockQty.Visible = False
        '
        'colDiscLevel1
        '
        Me.colDiscLevel1.HeaderText = "colDiscLevel1"
        Me.colDiscLevel1.Name = "colDiscLevel1"
        Me.colDiscLevel1.ReadOnly = True
        Me.colDiscLevel1.Visible = False
        '
        'colDiscLevel2
        '
        Me.colDiscLevel2.HeaderText = "colDiscLevel2"
        Me.colDiscLevel2.Name = "colDiscLevel2"
        Me.colDiscLevel2.ReadOnly = True
        Me.colDiscLevel2.Visible = False
        '
        'colDiscLevel3
        '
        Me.colDiscLevel3.HeaderText = "colDiscLevel3"
        Me.colDiscLevel3.Name = "colDiscLevel3"
        Me.colDiscLevel3.ReadOnly = True
        Me.colDiscLevel3.Visible = False
        '
        'colItemDiscPerAmtX
        '
        Me.colItemDiscPerAmtX.HeaderText = "colItemDiscPerAmtX"
        Me.colItemDiscPerAmtX.Name = "colItemDiscPerAmtX"
        Me.colItemDiscPerAmtX.ReadOnly = True
        Me.colItemDiscPerAmtX.Visible = False
        '
        'colItemDiscBaht
        '
        Me.colItemDiscBaht.HeaderText = "colItemDiscBaht"
        Me.colItemDiscBaht.Name = "colItemDiscBaht"
        Me.colItemDiscBaht.ReadOnly = True
        Me.colItemDiscBaht.Visible = False
        '
        'colItemDiscBahtX
        '
        Me.colItemDiscBahtX.HeaderText = "colItemDiscBahtX"
        Me.colItemDiscBahtX.Name = "colItemDiscBahtX"
        Me.colItemDiscBahtX.ReadOnly = True
        Me.colItemDiscBahtX.Visible = False
        '
        'btnPO_View
        '
        Me.btnPO_View.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPO_View.BackColor = System.Drawing.Color.Green
        Me.btnPO_View.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPO_View.ForeColor = System.Drawing.Color.White
        Me.btnPO_View.Location = New System.Drawing.Point(944, 9)
        Me.btnPO_View.Name = "btnPO_View"
        Me.btnPO_View.Size = New System.Drawing.Size(187, 40)
        Me.btnPO_View.TabIndex = 81
        Me.btnPO_View.Text = "Referent Document View"
        Me.btnPO_View.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.txtBillDiscPer)
        Me.Panel2.Controls.Add(Me.txtBillDiscBaht)
        Me.Panel2.Controls.Add(Me.Label35)
        Me.Panel2.Controls.Add(Me.lbBeforeVat)
        Me.Panel2.Controls.Add(Me.lblBillDiscount)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.Label38)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.lbAmtSubTotal1)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.lbAmtSubTotal)
        Me.Panel2.Controls.Add(Me.lblLastModified)
        Me.Panel2.Location = New System.Drawing.Point(127, 421)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1003, 30)
        Me.Panel2.TabIndex = 82
        '
        'txtBillDiscPer
        '
        Me.txtBillDiscPer.Location = New System.Drawing.Point(246, 5)
        Me.txtBillDiscPer.Name = "txtBillDiscPer"
        Me.txtBillDiscPer.Size = New System.Drawing.Size(38, 21)
        Me.txtBillDiscPer.TabIndex = 41
        '
        'txtBillDiscBaht
        '
        Me.txtBillDiscBaht.Location = New System.Drawing.Point(305, 5)
        Me.txtBillDiscBaht.Name = "txtBillDiscBaht"
        Me.txtBillDiscBaht.Size = New System.Drawing.Size(48, 21)
        Me.txtBillDiscBaht.TabIndex = 42
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label35.BackColor = System.Drawing.SystemColors.Control
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label35.Location = New System.Drawing.Point(752, 5)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(120, 21)
        Me.Label35.TabIndex = 49
        Me.Label35.Text = "Before Vat Calculator :"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbBeforeVat
        '
        Me.lbBeforeVat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBeforeVat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbBeforeVat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbBeforeVat.ForeColor = System.Drawing.Color.Navy
        Me.lbBeforeVat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbBeforeVat.Location = New System.Drawing.Point(877, 3)
        Me.lbBeforeVat.Name = "lbBeforeVat"
        Me.lbBeforeVat.Size = New System.Drawing.Size(117, 23)
        Me.lbBeforeVat.TabIndex = 50
        Me.lbBeforeVat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBillDiscount
        '
        Me.lblBillDiscount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBillDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBillDiscount.ForeColor = System.Drawing.Color.Navy
        Me.lblBillDiscount.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBillDiscount.Location = New System.Drawing.Point(467, 3)
        Me.lblBillDiscount.Name = "lblBillDiscount"
        Me.lblBillDiscount.Size = New System.Drawing.Size(75, 23)
        Me.lblBillDiscount.TabIndex = 48
        Me.lblBillDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.SystemColors.Control
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label39.Location = New System.Drawing.Point(387, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(80, 13)
        Me.Label39.TabIndex = 47
        Me.Label39.Text = "Total Discount"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.SystemColors.Control
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label38.Location = New System.Drawing.Point(355, 13)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(40, 13)
        Me.Label38.TabIndex = 45
        Me.Label38.Text = "Baht"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.SystemColors.Control
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label37.Location = New System.Drawing.Point(174, 13)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(70, 13)
        Me.Label37.TabIndex = 44
        Me.Label37.Text = "B" & ChrW(&H200E) & "ill Discount"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(288, 13)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(15, 13)
        Me.Label36.TabIndex = 43
        Me.Label36.Text = "%"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label34.Location = New System.Drawing.Point(7, 13)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(60, 13)
        Me.Label34.TabIndex = 29
        Me.Label34.Text = "Sub Total :"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbAmtSubTotal1
        '
        Me.lbAmtSubTotal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbAmtSubTotal1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbAmtSubTotal1.ForeColor = System.Drawing.Color.Navy
        Me.lbAmtSubTotal1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbAmtSubTotal1.Location = New System.Drawing.Point(73, 3)
        Me.lbAmtSubTotal1.Name = "lbAmtSubTotal1"
        Me.lbAmtSubTotal1.Size = New System.Drawing.Size(96, 23)
        Me.lbAmtSubTotal1.TabIndex = 28
        Me.lbAmtSubTotal1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label32.Location = New System.Drawing.Point(535, 13)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(111, 13)
        Me.Label32.TabIndex = 26
        Me.Label32.Text = "After Discount :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbAmtSubTotal
        '
        Me.lbAmtSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbAmtSubTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbAmtSubTotal.ForeColor = System.Drawing.Color.Navy
        Me.lbAmtSubTotal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbAmtSubTotal.Location = New System.Drawing.Point(651, 3)
        Me.lbAmtSubTotal.Name = "lbAmtSubTotal"
        Me.lbAmtSubTotal.Size = New System.Drawing.Size(100, 23)
        Me.lbAmtSubTotal.TabIndex = 15
        Me.lbAmtSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label31.Location = New System.Drawing.Point(812, 482)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(187, 22)
        Me.Label31.TabIndex = 27
        Me.Label31.Text = "Total Including VAT :"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label33.Location = New System.Drawing.Point(812, 461)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(187, 16)
        Me.Label33.TabIndex = 16
        Me.Label33.Text = "VAT :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbVatAmt
        '
        Me.lbVatAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbVatAmt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVatAmt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVatAmt.ForeColor = System.Drawing.Color.Navy
        Me.lbVatAmt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbVatAmt.Location = New System.Drawing.Point(1004, 454)
        Me.lbVatAmt.Name = "lbVatAmt"
        Me.lbVatAmt.Size = New System.Drawing.Size(117, 23)
        Me.lbVatAmt.TabIndex = 19
        Me.lbVatAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbNetAmt
        '
        Me.lbNetAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbNetAmt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbNetAmt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbNetAmt.ForeColor = System.Drawing.Color.Navy
        Me.lbNetAmt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbNetAmt.Location = New System.Drawing.Point(1004, 480)
        Me.lbNetAmt.Name = "lbNetAmt"
        Me.lbNetAmt.Size = New System.Drawing.Size(117, 23)
        Me.lbNetAmt.TabIndex = 21
        Me.lbNetAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbVatType
        '
        Me.gbVatType.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.gbVatType.Controls.Add(Me.cmbPurchaseVatType)
        Me.gbVatType.Location = New System.Drawing.Point(452, 5)
        Me.gbVatType.Name = "gbVatType"
        Me.gbVatType.Size = New System.Drawing.Size(164, 44)
        Me.gbVatType.TabIndex = 83
        Me.gbVatType.TabStop = False
        Me.gbVatType.Text = "Purchase Vat Type"
        '
        'cmbPurchaseVatType
        '
        Me.cmbPurchaseVatType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPurchaseVatType.FormattingEnabled = True
        Me.cmbPurchaseVatType.Items.AddRange(New Object() {"Including VAT", "Excluding VAT"})
        Me.cmbPurchaseVatType.Location = New System.Drawing.Point(6, 17)
        Me.cmbPurchaseVatType.Name = "cmbPurchaseVatType"
        Me.cmbPurchaseVatType.Size = New System.Drawing.Size(150, 21)
        Me.cmbPurchaseVatType.TabIndex = 0
        '
        'lblNetNonVat
        '
        Me.lblNetNonVat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNetNonVat.Enabled = False
        Me.lblNetNonVat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblNetNonVat.ForeColor = System.Drawing.Color.Navy
        Me.lblNetNonVat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNetNonVat.Location = New System.Drawing.Point(716, 414)
        Me.lblNetNonVat.Name = "lblNetNonVat"
        Me.lblNetNonVat.Size = New System.Drawing.Size(100, 23)
        Me.lblNetNonVat.TabIndex = 51
        Me.lblNetNonVat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNetNonVat.Visible = False
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(622, 19)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 84
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'frmGoodsReceivedSupplier
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1142, 511)
        Me.Controls.Add(Me.gbProduct)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.lblNetNonVat)
        Me.Controls.Add(Me.gbVatType)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnPO_View)
        Me.Controls.Add(Me.dgvGoodsReceived)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnDeleteItem)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.btnEditItem)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.gbStockStatus)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.lbVatAmt)
        Me.Controls.Add(Me.lbNetAmt)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGoodsReceivedSupplier"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Goods Received from Supplier"
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        Me.pnlRefInvoice.ResumeLayout(False)
        Me.pnlRefInvoice.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlRef.PerformLayout()
        Me.pnlWarehouse.ResumeLayout(False)
        Me.pnlWarehouse.PerformLayout()
        Me.pnlSupplier.ResumeLayout(False)
        Me.pnlSupplier.PerformLayout()
        Me.gbProduct.ResumeLayout(False)
        Me.gbProduct.PerformLayout()
        Me.gbDiscount.ResumeLayout(False)
        Me.gbDiscount.PerformLayout()
        Me.gbStockStatus.ResumeLayout(False)
        Me.gbStockStatus.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvGoodsReceived, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.gbVatType.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
