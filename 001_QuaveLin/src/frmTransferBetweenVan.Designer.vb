Partial Class frmTransferBetweenVan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransferBetweenVan))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.gbStockStatus = New System.Windows.Forms.GroupBox()
        Me.lblUpdateStk = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnUpdateStk = New System.Windows.Forms.Button()
        Me.btnApproved = New System.Windows.Forms.Button()
        Me.gbxDocument = New System.Windows.Forms.GroupBox()
        Me.pnlTransfer = New System.Windows.Forms.Panel()
        Me.chbAllProduct = New System.Windows.Forms.CheckBox()
        Me.rdoTransferDamage = New System.Windows.Forms.RadioButton()
        Me.rdoTransferNormal = New System.Windows.Forms.RadioButton()
        Me.gbVanWH = New System.Windows.Forms.GroupBox()
        Me.rdoWH = New System.Windows.Forms.RadioButton()
        Me.rdoVan = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblExportStatus = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDocStatus = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.gbFromSales = New System.Windows.Forms.GroupBox()
        Me.pnlFromWarehouse = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtFromWarehouse = New System.Windows.Forms.TextBox()
        Me.btnLookupFromWarehouse = New System.Windows.Forms.Button()
        Me.lblFromWarehouse = New System.Windows.Forms.Label()
        Me.lblFromVanDesc = New System.Windows.Forms.Label()
        Me.lblFromSales = New System.Windows.Forms.Label()
        Me.lblFromVolume = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnLookupFromSales = New System.Windows.Forms.Button()
        Me.lblFromVanNo = New System.Windows.Forms.Label()
        Me.txtFromSales = New System.Windows.Forms.TextBox()
        Me.gbToSales = New System.Windows.Forms.GroupBox()
        Me.pnlToWarehouse = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtToWarehouse = New System.Windows.Forms.TextBox()
        Me.btnLookupToWarehouse = New System.Windows.Forms.Button()
        Me.lblToWarehouse = New System.Windows.Forms.Label()
        Me.lblVanDesc = New System.Windows.Forms.Label()
        Me.lblSalesDesc = New System.Windows.Forms.Label()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnLookupSales = New System.Windows.Forms.Button()
        Me.lblVanNo = New System.Windows.Forms.Label()
        Me.txtSalesNo = New System.Windows.Forms.TextBox()
        Me.pnlRef = New System.Windows.Forms.Panel()
        Me.txtRefDocNo = New System.Windows.Forms.TextBox()
        Me.dtRefDocDate = New System.Windows.Forms.DateTimePicker()
        Me.btnLookupRefDocNo = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DTPDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDocNo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbProduct = New System.Windows.Forms.GroupBox()
        Me.lblSeq = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.btnLookupItem = New System.Windows.Forms.Button()
        Me.lbItemDesc = New System.Windows.Forms.Label()
        Me.lbCurrentStock = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.lbPrice = New System.Windows.Forms.Label()
        Me.ComboUnit = New System.Windows.Forms.ComboBox()
        Me.lbItemWeight = New System.Windows.Forms.Label()
        Me.lbCurrentWeight = New System.Windows.Forms.Label()
        Me.lbCurrentVolume = New System.Windows.Forms.Label()
        Me.lbItemVolume = New System.Windows.Forms.Label()
        Me.btnAddItem = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlTotal = New System.Windows.Forms.Panel()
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
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblLastModified = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnDeleteItem = New System.Windows.Forms.Button()
        Me.btnEditItem = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.gbStockStatus.SuspendLayout()
        Me.gbxDocument.SuspendLayout()
        Me.pnlTransfer.SuspendLayout()
        Me.gbVanWH.SuspendLayout()
        Me.gbFromSales.SuspendLayout()
        Me.pnlFromWarehouse.SuspendLayout()
        Me.gbToSales.SuspendLayout()
        Me.pnlToWarehouse.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.gbProduct.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTotal.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(350, 30)
        Me.XpCaption1.TabIndex = 3
        Me.XpCaption1.Text = "Transfer between Van / Warehouse"
        '
        'gbStockStatus
        '
        Me.gbStockStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbStockStatus.Controls.Add(Me.lblUpdateStk)
        Me.gbStockStatus.Controls.Add(Me.Label14)
        Me.gbStockStatus.Controls.Add(Me.btnUpdateStk)
        Me.gbStockStatus.Location = New System.Drawing.Point(500, 3)
        Me.gbStockStatus.Name = "gbStockStatus"
        Me.gbStockStatus.Size = New System.Drawing.Size(210, 44)
        Me.gbStockStatus.TabIndex = 42
        Me.gbStockStatus.TabStop = False
        Me.gbStockStatus.Text = "Stock"
        '
        'lblUpdateStk
        '
        Me.lblUpdateStk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdateStk.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblUpdateStk.ForeColor = System.Drawing.Color.Red
        Me.lblUpdateStk.Location = New System.Drawing.Point(57, 10)
        Me.lblUpdateStk.Name = "lblUpdateStk"
        Me.lblUpdateStk.Size = New System.Drawing.Size(40, 30)
        Me.lblUpdateStk.TabIndex = 12
        Me.lblUpdateStk.Text = "N"
        Me.lblUpdateStk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Status :"
        '
        'btnUpdateStk
        '
        Me.btnUpdateStk.BackColor = System.Drawing.SystemColors.Control
        Me.btnUpdateStk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdateStk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnUpdateStk.Location = New System.Drawing.Point(103, 11)
        Me.btnUpdateStk.Name = "btnUpdateStk"
        Me.btnUpdateStk.Size = New System.Drawing.Size(100, 28)
        Me.btnUpdateStk.TabIndex = 1
        Me.btnUpdateStk.Text = "Update Stock"
        Me.btnUpdateStk.UseVisualStyleBackColor = False
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(368, 12)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 41
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'gbxDocument
        '
        Me.gbxDocument.Controls.Add(Me.pnlTransfer)
        Me.gbxDocument.Controls.Add(Me.gbVanWH)
        Me.gbxDocument.Controls.Add(Me.Label7)
        Me.gbxDocument.Controls.Add(Me.lblExportStatus)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Controls.Add(Me.txtNote)
        Me.gbxDocument.Controls.Add(Me.Label25)
        Me.gbxDocument.Controls.Add(Me.gbFromSales)
        Me.gbxDocument.Controls.Add(Me.gbToSales)
        Me.gbxDocument.Controls.Add(Me.pnlRef)
        Me.gbxDocument.Location = New System.Drawing.Point(12, 48)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(899, 185)
        Me.gbxDocument.TabIndex = 44
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document"
        '
        'pnlTransfer
        '
        Me.pnlTransfer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlTransfer.Controls.Add(Me.chbAllProduct)
        Me.pnlTransfer.Controls.Add(Me.rdoTransferDamage)
        Me.pnlTransfer.Controls.Add(Me.rdoTransferNormal)
        Me.pnlTransfer.Location = New System.Drawing.Point(455, 151)
        Me.pnlTransfer.Name = "pnlTransfer"
        Me.pnlTransfer.Size = New System.Drawing.Size(400, 26)
        Me.pnlTransfer.TabIndex = 63
        '
        'chbAllProduct
        '
        Me.chbAllProduct.AutoSize = True
        Me.chbAllProduct.ForeColor = System.Drawing.Color.Red
        Me.chbAllProduct.Location = New System.Drawing.Point(312, 3)
        Me.chbAllProduct.Name = "chbAllProduct"
        Me.chbAllProduct.Size = New System.Drawing.Size(70, 17)
        Me.chbAllProduct.TabIndex = 3
        Me.chbAllProduct.Text = "All Goods"
        Me.chbAllProduct.UseVisualStyleBackColor = True
        '
        'rdoTransferDamage
        '
        Me.rdoTransferDamage.AutoSize = True
        Me.rdoTransferDamage.Location = New System.Drawing.Point(136, 3)
        Me.rdoTransferDamage.Name = "rdoTransferDamage"
        Me.rdoTransferDamage.Size = New System.Drawing.Size(103, 17)
        Me.rdoTransferDamage.TabIndex = 1
        Me.rdoTransferDamage.Text = "Damaged Goods"
        Me.rdoTransferDamage.UseVisualStyleBackColor = True
        '
        'rdoTransferNormal
        '
        Me.rdoTransferNormal.AutoSize = True
        Me.rdoTransferNormal.Checked = True
        Me.rdoTransferNormal.Location = New System.Drawing.Point(3, 3)
        Me.rdoTransferNormal.Name = "rdoTransferNormal"
        Me.rdoTransferNormal.Size = New System.Drawing.Size(91, 17)
        Me.rdoTransferNormal.TabIndex = 0
        Me.rdoTransferNormal.TabStop = True
        Me.rdoTransferNormal.Text = "Normal Goods"
        Me.rdoTransferNormal.UseVisualStyleBackColor = True
        '
        'gbVanWH
        '
        Me.gbVanWH.Controls.Add(Me.rdoWH)
        Me.gbVanWH.Controls.Add(Me.rdoVan)
        Me.gbVanWH.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbVanWH.Location = New System.Drawing.Point(258, 14)
        Me.gbVanWH.Name = "gbVanWH"
        Me.gbVanWH.Size = New System.Drawing.Size(291, 50)
        Me.gbVanWH.TabIndex = 62
        Me.gbVanWH.TabStop = False
        '
        'rdoWH
        '
        Me.rdoWH.ForeColor = System.Drawing.Color.Red
        Me.rdoWH.Location = New System.Drawing.Point(126, 20)
        Me.rdoWH.Name = "rdoWH"
        Me.rdoWH.Size = New System.Drawing.Size(150, 20)
        Me.rdoWH.TabIndex = 1
        Me.rdoWH.TabStop = True
        Me.rdoWH.Text = "Between Warehouse"
        Me.rdoWH.UseVisualStyleBackColor = True
        '
        'rdoVan
        '
        Me.rdoVan.Checked = True
        Me.rdoVan.ForeColor = System.Drawing.Color.Red
        Me.rdoVan.Location = New System.Drawing.Point(6, 20)
        Me.rdoVan.Name = "rdoVan"
        Me.rdoVan.Size = New System.Drawing.Size(150, 20)
        Me.rdoVan.TabIndex = 0
        Me.rdoVan.TabStop = True
        Me.rdoVan.Text = "Between Van"
        Me.rdoVan.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Enabled = False
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(645, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 16)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "Export Status :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Visible = False
        '
        'lblExportStatus
        '
        Me.lblExportStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExportStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExportStatus.Enabled = False
        Me.lblExportStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblExportStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblExportStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Location = New System.Drawing.Point(762, 37)
        Me.lblExportStatus.Name = "lblExportStatus"
        Me.lblExportStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblExportStatus.TabIndex = 55
        Me.lblExportStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(660, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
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
        Me.lblDocStatus.Location = New System.Drawing.Point(762, 14)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblDocStatus.TabIndex = 48
        Me.lblDocStatus.Text = "lblDocStatus"
        Me.lblDocStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(96, 135)
        Me.txtNote.MaxLength = 300
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(347, 42)
        Me.txtNote.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(28, 136)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 16)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbFromSales
        '
        Me.gbFromSales.Controls.Add(Me.pnlFromWarehouse)
        Me.gbFromSales.Controls.Add(Me.lblFromVanDesc)
        Me.gbFromSales.Controls.Add(Me.lblFromSales)
        Me.gbFromSales.Controls.Add(Me.lblFromVolume)
        Me.gbFromSales.Controls.Add(Me.Label33)
        Me.gbFromSales.Controls.Add(Me.Label27)
        Me.gbFromSales.Controls.Add(Me.Label32)
        Me.gbFromSales.Controls.Add(Me.btnLookupFromSales)
        Me.gbFromSales.Controls.Add(Me.lblFromVanNo)
        Me.gbFromSales.Controls.Add(Me.txtFromSales)
        Me.gbFromSales.Location = New System.Drawing.Point(6, 67)
        Me.gbFromSales.Name = "gbFromSales"
        Me.gbFromSales.Size = New System.Drawing.Size(437, 66)
        Me.gbFromSales.TabIndex = 50
        Me.gbFromSales.TabStop = False
        Me.gbFromSales.Text = "From"
        '
        'pnlFromWarehouse
        '
        Me.pnlFromWarehouse.Controls.Add(Me.Label23)
        Me.pnlFromWarehouse.Controls.Add(Me.txtFromWarehouse)
        Me.pnlFromWarehouse.Controls.Add(Me.btnLookupFromWarehouse)
        Me.pnlFromWarehouse.Controls.Add(Me.lblFromWarehouse)
        Me.pnlFromWarehouse.Location = New System.Drawing.Point(6, 16)
        Me.pnlFromWarehouse.Name = "pnlFromWarehouse"
        Me.pnlFromWarehouse.Size = New System.Drawing.Size(425, 44)
        Me.pnlFromWarehouse.TabIndex = 63
        Me.pnlFromWarehouse.Visible = False
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(13, 4)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(81, 16)
        Me.Label23.TabIndex = 43
        Me.Label23.Text = "Warehouse :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFromWarehouse
        '
        Me.txtFromWarehouse.BackColor = System.Drawing.Color.Pink
        Me.txtFromWarehouse.Location = New System.Drawing.Point(98, 3)
        Me.txtFromWarehouse.Name = "txtFromWarehouse"
        Me.txtFromWarehouse.Size = New System.Drawing.Size(100, 21)
        Me.txtFromWarehouse.TabIndex = 0
        Me.txtFromWarehouse.Text = "txtFromWarehouse"
        '
        'btnLookupFromWarehouse
        '
        Me.btnLookupFromWarehouse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFromWarehouse.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupFromWarehouse.Location = New System.Drawing.Point(200, 2)
        Me.btnLookupFromWarehouse.Name = "btnLookupFromWarehouse"
        Me.btnLookupFromWarehouse.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFromWarehouse.TabIndex = 42
        Me.btnLookupFromWarehouse.TabStop = False
        '
        'lblFromWarehouse
        '
        Me.lblFromWarehouse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFromWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.lblFromWarehouse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFromWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblFromWarehouse.ForeColor = System.Drawing.Color.Black
        Me.lblFromWarehouse.Location = New System.Drawing.Point(224, 3)
        Me.lblFromWarehouse.Name = "lblFromWarehouse"
        Me.lblFromWarehouse.Size = New System.Drawing.Size(198, 20)
        Me.lblFromWarehouse.TabIndex = 41
        Me.lblFromWarehouse.Text = "lblFromWarehouse"
        Me.lblFromWarehouse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFromVanDesc
        '
        Me.lblFromVanDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblFromVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFromVanDesc.Location = New System.Drawing.Point(136, 40)
        Me.lblFromVanDesc.Name = "lblFromVanDesc"
        Me.lblFromVanDesc.Size = New System.Drawing.Size(135, 20)
        Me.lblFromVanDesc.TabIndex = 33
        Me.lblFromVanDesc.Text = "lblFromVanDesc"
        Me.lblFromVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFromSales
        '
        Me.lblFromSales.BackColor = System.Drawing.SystemColors.Control
        Me.lblFromSales.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFromSales.Location = New System.Drawing.Point(216, 17)
        Me.lblFromSales.Name = "lblFromSales"
        Me.lblFromSales.Size = New System.Drawing.Size(212, 20)
        Me.lblFromSales.TabIndex = 28
        Me.lblFromSales.Text = "lblFromSales"
        Me.lblFromSales.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFromVolume
        '
        Me.lblFromVolume.BackColor = System.Drawing.SystemColors.Control
        Me.lblFromVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFromVolume.Location = New System.Drawing.Point(328, 40)
        Me.lblFromVolume.Name = "lblFromVolume"
        Me.lblFromVolume.Size = New System.Drawing.Size(100, 20)
        Me.lblFromVolume.TabIndex = 32
        Me.lblFromVolume.Text = "lblFromVolume"
        Me.lblFromVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label33.Location = New System.Drawing.Point(3, 41)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(64, 16)
        Me.Label33.TabIndex = 29
        Me.Label33.Text = "Van :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label27.Location = New System.Drawing.Point(274, 42)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(48, 16)
        Me.Label27.TabIndex = 31
        Me.Label27.Text = "Volume :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label32.Location = New System.Drawing.Point(17, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(67, 16)
        Me.Label32.TabIndex = 25
        Me.Label32.Text = "Salesman :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLookupFromSales
        '
        Me.btnLookupFromSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFromSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupFromSales.Location = New System.Drawing.Point(192, 16)
        Me.btnLookupFromSales.Name = "btnLookupFromSales"
        Me.btnLookupFromSales.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFromSales.TabIndex = 27
        Me.btnLookupFromSales.TabStop = False
        '
        'lblFromVanNo
        '
        Me.lblFromVanNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblFromVanNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFromVanNo.Location = New System.Drawing.Point(73, 40)
        Me.lblFromVanNo.Name = "lblFromVanNo"
        Me.lblFromVanNo.Size = New System.Drawing.Size(60, 20)
        Me.lblFromVanNo.TabIndex = 30
        Me.lblFromVanNo.Text = "lblFromVanNo"
        Me.lblFromVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFromSales
        '
        Me.txtFromSales.BackColor = System.Drawing.Color.Pink
        Me.txtFromSales.Location = New System.Drawing.Point(90, 17)
        Me.txtFromSales.MaxLength = 10
        Me.txtFromSales.Name = "txtFromSales"
        Me.txtFromSales.Size = New System.Drawing.Size(100, 21)
        Me.txtFromSales.TabIndex = 0
        Me.txtFromSales.Text = "txtFromSales"
        '
        'gbToSales
        '
        Me.gbToSales.Controls.Add(Me.pnlToWarehouse)
        Me.gbToSales.Controls.Add(Me.lblVanDesc)
        Me.gbToSales.Controls.Add(Me.lblSalesDesc)
        Me.gbToSales.Controls.Add(Me.lblVolume)
        Me.gbToSales.Controls.Add(Me.Label6)
        Me.gbToSales.Controls.Add(Me.Label16)
        Me.gbToSales.Controls.Add(Me.Label4)
        Me.gbToSales.Controls.Add(Me.btnLookupSales)
        Me.gbToSales.Controls.Add(Me.lblVanNo)
        Me.gbToSales.Controls.Add(Me.txtSalesNo)
        Me.gbToSales.Location = New System.Drawing.Point(449, 67)
        Me.gbToSales.Name = "gbToSales"
        Me.gbToSales.Size = New System.Drawing.Size(443, 66)
        Me.gbToSales.TabIndex = 51
        Me.gbToSales.TabStop = False
        Me.gbToSales.Text = "To"
        '
        'pnlToWarehouse
        '
        Me.pnlToWarehouse.Controls.Add(Me.Label29)
        Me.pnlToWarehouse.Controls.Add(Me.txtToWarehouse)
        Me.pnlToWarehouse.Controls.Add(Me.btnLookupToWarehouse)
        Me.pnlToWarehouse.Controls.Add(Me.lblToWarehouse)
        Me.pnlToWarehouse.Location = New System.Drawing.Point(6, 16)
        Me.pnlToWarehouse.Name = "pnlToWarehouse"
        Me.pnlToWarehouse.Size = New System.Drawing.Size(431, 44)
        Me.pnlToWarehouse.TabIndex = 64
        Me.pnlToWarehouse.Visible = False
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(13, 4)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(81, 16)
        Me.Label29.TabIndex = 43
        Me.Label29.Text = "Warehouse :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtToWarehouse
        '
        Me.txtToWarehouse.BackColor = System.Drawing.Color.Pink
        Me.txtToWarehouse.Location = New System.Drawing.Point(98, 3)
        Me.txtToWarehouse.Name = "txtToWarehouse"
        Me.txtToWarehouse.Size = New System.Drawing.Size(100, 21)
        Me.txtToWarehouse.TabIndex = 0
        Me.txtToWarehouse.Text = "txtToWarehouse"
        '
        'btnLookupToWarehouse
        '
        Me.btnLookupToWarehouse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupToWarehouse.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupToWarehouse.Location = New System.Drawing.Point(200, 2)
        Me.btnLookupToWarehouse.Name = "btnLookupToWarehouse"
        Me.btnLookupToWarehouse.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupToWarehouse.TabIndex = 42
        Me.btnLookupToWarehouse.TabStop = False
        '
        'lblToWarehouse
        '
        Me.lblToWarehouse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.lblToWarehouse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblToWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblToWarehouse.ForeColor = System.Drawing.Color.Black
        Me.lblToWarehouse.Location = New System.Drawing.Point(224, 3)
        Me.lblToWarehouse.Name = "lblToWarehouse"
        Me.lblToWarehouse.Size = New System.Drawing.Size(204, 20)
        Me.lblToWarehouse.TabIndex = 41
        Me.lblToWarehouse.Text = "lblToWarehouse"
        Me.lblToWarehouse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVanDesc
        '
        Me.lblVanDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVanDesc.Location = New System.Drawing.Point(123, 39)
        Me.lblVanDesc.Name = "lblVanDesc"
        Me.lblVanDesc.Size = New System.Drawing.Size(135, 20)
        Me.lblVanDesc.TabIndex = 33
        Me.lblVanDesc.Text = "lblVanDesc"
        Me.lblVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSalesDesc
        '
        Me.lblSalesDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSalesDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesDesc.Location = New System.Drawing.Point(194, 16)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(224, 20)
        Me.lblSalesDesc.TabIndex = 28
        Me.lblSalesDesc.Text = "lblSalesDesc"
        Me.lblSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVolume
        '
        Me.lblVolume.BackColor = System.Drawing.SystemColors.Control
        Me.lblVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVolume.Location = New System.Drawing.Point(318, 39)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(100, 20)
        Me.lblVolume.TabIndex = 32
        Me.lblVolume.Text = "lblVolume"
        Me.lblVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(4, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 22)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Van :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(264, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 16)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "Volume :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(8, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Salesman :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLookupSales
        '
        Me.btnLookupSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupSales.Location = New System.Drawing.Point(170, 16)
        Me.btnLookupSales.Name = "btnLookupSales"
        Me.btnLookupSales.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSales.TabIndex = 27
        Me.btnLookupSales.TabStop = False
        '
        'lblVanNo
        '
        Me.lblVanNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblVanNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVanNo.Location = New System.Drawing.Point(60, 39)
        Me.lblVanNo.Name = "lblVanNo"
        Me.lblVanNo.Size = New System.Drawing.Size(60, 20)
        Me.lblVanNo.TabIndex = 30
        Me.lblVanNo.Text = "lblVanNo"
        Me.lblVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(68, 16)
        Me.txtSalesNo.MaxLength = 10
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(100, 21)
        Me.txtSalesNo.TabIndex = 0
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'pnlRef
        '
        Me.pnlRef.Controls.Add(Me.txtRefDocNo)
        Me.pnlRef.Controls.Add(Me.dtRefDocDate)
        Me.pnlRef.Controls.Add(Me.btnLookupRefDocNo)
        Me.pnlRef.Controls.Add(Me.Label11)
        Me.pnlRef.Controls.Add(Me.DTPDocDate)
        Me.pnlRef.Controls.Add(Me.Label13)
        Me.pnlRef.Controls.Add(Me.Label5)
        Me.pnlRef.Controls.Add(Me.lblDocNo)
        Me.pnlRef.Controls.Add(Me.Label2)
        Me.pnlRef.Location = New System.Drawing.Point(6, 14)
        Me.pnlRef.Name = "pnlRef"
        Me.pnlRef.Size = New System.Drawing.Size(240, 52)
        Me.pnlRef.TabIndex = 53
        '
        'txtRefDocNo
        '
        Me.txtRefDocNo.Location = New System.Drawing.Point(376, 3)
        Me.txtRefDocNo.MaxLength = 15
        Me.txtRefDocNo.Name = "txtRefDocNo"
        Me.txtRefDocNo.Size = New System.Drawing.Size(100, 21)
        Me.txtRefDocNo.TabIndex = 0
        Me.txtRefDocNo.Text = "txtRefDocNo"
        '
        'dtRefDocDate
        '
        Me.dtRefDocDate.CustomFormat = "dd MMMM yyyy"
        Me.dtRefDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtRefDocDate.Location = New System.Drawing.Point(376, 26)
        Me.dtRefDocDate.Name = "dtRefDocDate"
        Me.dtRefDocDate.Size = New System.Drawing.Size(130, 21)
        Me.dtRefDocDate.TabIndex = 52
        '
        'btnLookupRefDocNo
        '
        Me.btnLookupRefDocNo.Enabled = False
        Me.btnLookupRefDocNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupRefDocNo.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupRefDocNo.Location = New System.Drawing.Point(482, 2)
        Me.btnLookupRefDocNo.Name = "btnLookupRefDocNo"
        Me.btnLookupRefDocNo.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupRefDocNo.TabIndex = 39
        Me.btnLookupRefDocNo.TabStop = False
        Me.btnLookupRefDocNo.Visible = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(232, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 20)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Referent Document Date :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DTPDocDate
        '
        Me.DTPDocDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPDocDate.Location = New System.Drawing.Point(100, 26)
        Me.DTPDocDate.Name = "DTPDocDate"
        Me.DTPDocDate.Size = New System.Drawing.Size(126, 21)
        Me.DTPDocDate.TabIndex = 29
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(231, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(141, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Referent Document No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDocNo
        '
        Me.lblDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocNo.ForeColor = System.Drawing.Color.Black
        Me.lblDocNo.Location = New System.Drawing.Point(100, 3)
        Me.lblDocNo.Name = "lblDocNo"
        Me.lblDocNo.Size = New System.Drawing.Size(126, 20)
        Me.lblDocNo.TabIndex = 27
        Me.lblDocNo.Text = "lblDocNo"
        Me.lblDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Document No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbProduct
        '
        Me.gbProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbProduct.Controls.Add(Me.lblSeq)
        Me.gbProduct.Controls.Add(Me.txtItemCode)
        Me.gbProduct.Controls.Add(Me.btnLookupItem)
        Me.gbProduct.Controls.Add(Me.lbItemDesc)
        Me.gbProduct.Controls.Add(Me.lbCurrentStock)
        Me.gbProduct.Controls.Add(Me.txtQty)
        Me.gbProduct.Controls.Add(Me.lbPrice)
        Me.gbProduct.Controls.Add(Me.ComboUnit)
        Me.gbProduct.Controls.Add(Me.lbItemWeight)
        Me.gbProduct.Controls.Add(Me.lbCurrentWeight)
        Me.gbProduct.Controls.Add(Me.lbCurrentVolume)
        Me.gbProduct.Controls.Add(Me.lbItemVolume)
        Me.gbProduct.Controls.Add(Me.btnAddItem)
        Me.gbProduct.Controls.Add(Me.Label15)
        Me.gbProduct.Controls.Add(Me.Label3)
        Me.gbProduct.Controls.Add(Me.Label12)
        Me.gbProduct.Controls.Add(Me.Label8)
        Me.gbProduct.Controls.Add(Me.Label10)
        Me.gbProduct.Controls.Add(Me.Label9)
        Me.gbProduct.Controls.Add(Me.Label30)
        Me.gbProduct.Controls.Add(Me.Label28)
        Me.gbProduct.Controls.Add(Me.Label19)
        Me.gbProduct.Controls.Add(Me.Label17)
        Me.gbProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProduct.Location = New System.Drawing.Point(12, 234)
        Me.gbProduct.Name = "gbProduct"
        Me.gbProduct.Size = New System.Drawing.Size(899, 100)
        Me.gbProduct.TabIndex = 45
        Me.gbProduct.TabStop = False
        Me.gbProduct.Text = "Product Information"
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
        Me.lbItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemDesc.Location = New System.Drawing.Point(159, 32)
        Me.lbItemDesc.Name = "lbItemDesc"
        Me.lbItemDesc.Size = New System.Drawing.Size(242, 20)
        Me.lbItemDesc.TabIndex = 5
        Me.lbItemDesc.Text = "lbItemDesc"
        Me.lbItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbCurrentStock
        '
        Me.lbCurrentStock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCurrentStock.Location = New System.Drawing.Point(407, 32)
        Me.lbCurrentStock.Name = "lbCurrentStock"
        Me.lbCurrentStock.Size = New System.Drawing.Size(136, 20)
        Me.lbCurrentStock.TabIndex = 7
        Me.lbCurrentStock.Text = "lbCurrentStock"
        Me.lbCurrentStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.Pink
        Me.txtQty.Location = New System.Drawing.Point(549, 32)
        Me.txtQty.MaxLength = 6
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(45, 21)
        Me.txtQty.TabIndex = 1
        Me.txtQty.Text = "0000"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbPrice
        '
        Me.lbPrice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbPrice.Location = New System.Drawing.Point(689, 32)
        Me.lbPrice.Name = "lbPrice"
        Me.lbPrice.Size = New System.Drawing.Size(75, 20)
        Me.lbPrice.TabIndex = 15
        Me.lbPrice.Text = "lbPrice"
        Me.lbPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboUnit
        '
        Me.ComboUnit.BackColor = System.Drawing.Color.Pink
        Me.ComboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(600, 32)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(83, 21)
        Me.ComboUnit.TabIndex = 2
        '
        'lbItemWeight
        '
        Me.lbItemWeight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemWeight.Location = New System.Drawing.Point(547, 74)
        Me.lbItemWeight.Name = "lbItemWeight"
        Me.lbItemWeight.Size = New System.Drawing.Size(75, 20)
        Me.lbItemWeight.TabIndex = 22
        Me.lbItemWeight.Text = "lbItemWeight"
        Me.lbItemWeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbCurrentWeight
        '
        Me.lbCurrentWeight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCurrentWeight.Location = New System.Drawing.Point(382, 74)
        Me.lbCurrentWeight.Name = "lbCurrentWeight"
        Me.lbCurrentWeight.Size = New System.Drawing.Size(78, 20)
        Me.lbCurrentWeight.TabIndex = 20
        Me.lbCurrentWeight.Text = "lbCurrentWeight"
        Me.lbCurrentWeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbCurrentVolume
        '
        Me.lbCurrentVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCurrentVolume.Location = New System.Drawing.Point(298, 74)
        Me.lbCurrentVolume.Name = "lbCurrentVolume"
        Me.lbCurrentVolume.Size = New System.Drawing.Size(78, 20)
        Me.lbCurrentVolume.TabIndex = 9
        Me.lbCurrentVolume.Text = "lbCurrentVolume"
        Me.lbCurrentVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbItemVolume
        '
        Me.lbItemVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemVolume.Location = New System.Drawing.Point(466, 74)
        Me.lbItemVolume.Name = "lbItemVolume"
        Me.lbItemVolume.Size = New System.Drawing.Size(75, 20)
        Me.lbItemVolume.TabIndex = 17
        Me.lbItemVolume.Text = "lbItemVolume"
        Me.lbItemVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAddItem
        '
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Location = New System.Drawing.Point(631, 64)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(133, 30)
        Me.btnAddItem.TabIndex = 3
        Me.btnAddItem.Text = "Add Item"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(689, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Price"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(600, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Unit"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(540, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Transfer"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(410, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Current Quantity"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(162, 15)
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
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(544, 57)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(76, 13)
        Me.Label30.TabIndex = 21
        Me.Label30.Text = "Requis Weight"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(380, 57)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(81, 13)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "Current Weight"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(296, 57)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 13)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Current Volume"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(463, 57)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Requis Volume"
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.BackColor = System.Drawing.SystemColors.Info
        Me.DetailGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.DetailGrid.ColumnInfo = resources.GetString("DetailGrid.ColumnInfo")
        Me.DetailGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.DetailGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DetailGrid.Location = New System.Drawing.Point(12, 340)
        Me.DetailGrid.Name = "DetailGrid"
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.DetailGrid.Size = New System.Drawing.Size(899, 83)
        Me.DetailGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("DetailGrid.Styles"))
        Me.DetailGrid.TabIndex = 46
        '
        'pnlTotal
        '
        Me.pnlTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTotal.Controls.Add(Me.lbTotalVolume)
        Me.pnlTotal.Controls.Add(Me.lbTotalCurrentVolume)
        Me.pnlTotal.Controls.Add(Me.Label20)
        Me.pnlTotal.Controls.Add(Me.lbTotalRequisVolume)
        Me.pnlTotal.Controls.Add(Me.lbTotalRequisWeight)
        Me.pnlTotal.Controls.Add(Me.lbTotalWeight)
        Me.pnlTotal.Controls.Add(Me.Label24)
        Me.pnlTotal.Controls.Add(Me.lbTotalCurrentWeight)
        Me.pnlTotal.Controls.Add(Me.Label22)
        Me.pnlTotal.Controls.Add(Me.Label21)
        Me.pnlTotal.Controls.Add(Me.Label26)
        Me.pnlTotal.Location = New System.Drawing.Point(478, 429)
        Me.pnlTotal.Name = "pnlTotal"
        Me.pnlTotal.Size = New System.Drawing.Size(433, 70)
        Me.pnlTotal.TabIndex = 61
        '
        'lbTotalVolume
        '
        Me.lbTotalVolume.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbTotalVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbTotalVolume.ForeColor = System.Drawing.Color.Navy
        Me.lbTotalVolume.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbTotalVolume.Location = New System.Drawing.Point(313, 19)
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
        Me.lbTotalCurrentVolume.Location = New System.Drawing.Point(119, 19)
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
        Me.Label20.Location = New System.Drawing.Point(38, 24)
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
        Me.lbTotalRequisVolume.Location = New System.Drawing.Point(216, 19)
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
        Me.lbTotalRequisWeight.Location = New System.Drawing.Point(216, 44)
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
        Me.lbTotalWeight.Location = New System.Drawing.Point(313, 44)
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
        Me.Label24.Location = New System.Drawing.Point(38, 49)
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
        Me.lbTotalCurrentWeight.Location = New System.Drawing.Point(119, 44)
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
        Me.Label22.Location = New System.Drawing.Point(343, 4)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 13)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "Grand Total"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(144, 4)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(42, 13)
        Me.Label21.TabIndex = 27
        Me.Label21.Text = "On Van"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label26.Location = New System.Drawing.Point(242, 4)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 13)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "Transfer"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLastModified
        '
        Me.lblLastModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastModified.Enabled = False
        Me.lblLastModified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLastModified.ForeColor = System.Drawing.Color.Green
        Me.lblLastModified.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastModified.Location = New System.Drawing.Point(12, 443)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.Size = New System.Drawing.Size(166, 23)
        Me.lblLastModified.TabIndex = 60
        Me.lblLastModified.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLastModified.Visible = False
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.Location = New System.Drawing.Point(184, 477)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 59
        Me.Label18.Text = "F2 : Lookup"
        Me.Label18.Visible = False
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.Location = New System.Drawing.Point(98, 469)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(80, 30)
        Me.btnDeleteItem.TabIndex = 58
        Me.btnDeleteItem.TabStop = False
        Me.btnDeleteItem.Text = "Delete Item"
        '
        'btnEditItem
        '
        Me.btnEditItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditItem.Location = New System.Drawing.Point(12, 469)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(80, 30)
        Me.btnEditItem.TabIndex = 57
        Me.btnEditItem.TabStop = False
        Me.btnEditItem.Text = "Edit Item"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'frmTransferBetweenVan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 511)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.gbStockStatus)
        Me.Controls.Add(Me.pnlTotal)
        Me.Controls.Add(Me.lblLastModified)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.btnDeleteItem)
        Me.Controls.Add(Me.btnEditItem)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.gbProduct)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransferBetweenVan"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transfer Between Van"
        Me.gbStockStatus.ResumeLayout(False)
        Me.gbStockStatus.PerformLayout()
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        Me.pnlTransfer.ResumeLayout(False)
        Me.pnlTransfer.PerformLayout()
        Me.gbVanWH.ResumeLayout(False)
        Me.gbFromSales.ResumeLayout(False)
        Me.gbFromSales.PerformLayout()
        Me.pnlFromWarehouse.ResumeLayout(False)
        Me.pnlFromWarehouse.PerformLayout()
        Me.gbToSales.ResumeLayout(False)
        Me.gbToSales.PerformLayout()
        Me.pnlToWarehouse.ResumeLayout(False)
        Me.pnlToWarehouse.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlRef.PerformLayout()
        Me.gbProduct.ResumeLayout(False)
        Me.gbProduct.PerformLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTotal.ResumeLayout(False)
        Me.pnlTotal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
