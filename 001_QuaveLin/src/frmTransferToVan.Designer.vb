Partial Class frmTransferToVan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransferToVan))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbxDocument = New System.Windows.Forms.GroupBox
        Me.pnlTransporter = New System.Windows.Forms.Panel
        Me.txtWHCode = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtProvinceCode = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtTransporterCode = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.lblExportStatus = New System.Windows.Forms.Label
        Me.pnlRef = New System.Windows.Forms.Panel
        Me.dtDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtRefDocDate = New System.Windows.Forms.DateTimePicker
        Me.lblDocNo = New System.Windows.Forms.Label
        Me.txtRefDocNo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnLookupRefDocNo = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDocStatus = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlSales = New System.Windows.Forms.Panel
        Me.lblVanDesc = New System.Windows.Forms.Label
        Me.lblVolume = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnLookupSales = New System.Windows.Forms.Button
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.lblSalesDesc = New System.Windows.Forms.Label
        Me.lblVanNo = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlWarehouse = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtWarehouse = New System.Windows.Forms.TextBox
        Me.btnLookupWarehouse = New System.Windows.Forms.Button
        Me.lblWarehouse = New System.Windows.Forms.Label
        Me.btnChangeStatus = New System.Windows.Forms.Button
        Me.gbStockStatus = New System.Windows.Forms.GroupBox
        Me.lblUpdateStkDate = New System.Windows.Forms.Label
        Me.lblUpdateStk = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnUpdateStk = New System.Windows.Forms.Button
        Me.btnApproved = New System.Windows.Forms.Button
        Me.gbReqeust = New System.Windows.Forms.GroupBox
        Me.btnCancelRequest = New System.Windows.Forms.Button
        Me.btnPrintRequest = New System.Windows.Forms.Button
        Me.lbShipTo = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lbShipDate = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.gbProduct = New System.Windows.Forms.GroupBox
        Me.lblCoverageDay = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.lblRequestQty = New System.Windows.Forms.Label
        Me.lblRequestAll = New System.Windows.Forms.Label
        Me.lblWHStock = New System.Windows.Forms.Label
        Me.lblSeq = New System.Windows.Forms.Label
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.btnLookupItem = New System.Windows.Forms.Button
        Me.lbItemDesc = New System.Windows.Forms.Label
        Me.lblCurrentStock = New System.Windows.Forms.Label
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.lbPrice = New System.Windows.Forms.Label
        Me.ComboUnit = New System.Windows.Forms.ComboBox
        Me.lbItemWeight = New System.Windows.Forms.Label
        Me.lbCurrentWeight = New System.Windows.Forms.Label
        Me.lbCurrentVolume = New System.Windows.Forms.Label
        Me.lbItemVolume = New System.Windows.Forms.Label
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblLastModified = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.btnDeleteItem = New System.Windows.Forms.Button
        Me.btnEditItem = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lbTotalVolume = New System.Windows.Forms.Label
        Me.lbTotalCurrentVolume = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lbTotalRequisVolume = New System.Windows.Forms.Label
        Me.lbTotalRequisWeight = New System.Windows.Forms.Label
        Me.lbTotalWeight = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lbTotalCurrentWeight = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnSuggestion = New System.Windows.Forms.Button
        Me.gbxDocument.SuspendLayout()
        Me.pnlTransporter.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.pnlSales.SuspendLayout()
        Me.pnlWarehouse.SuspendLayout()
        Me.gbStockStatus.SuspendLayout()
        Me.gbReqeust.SuspendLayout()
        Me.gbProduct.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(350, 30)
        Me.XpCaption1.TabIndex = 2
        Me.XpCaption1.Text = "Transfer to Van"
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDocument.Controls.Add(Me.pnlTransporter)
        Me.gbxDocument.Controls.Add(Me.Label33)
        Me.gbxDocument.Controls.Add(Me.lblExportStatus)
        Me.gbxDocument.Controls.Add(Me.pnlRef)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Controls.Add(Me.txtNote)
        Me.gbxDocument.Controls.Add(Me.Label25)
        Me.gbxDocument.Controls.Add(Me.pnlSales)
        Me.gbxDocument.Controls.Add(Me.pnlWarehouse)
        Me.gbxDocument.Location = New System.Drawing.Point(12, 48)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(880, 148)
        Me.gbxDocument.TabIndex = 0
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document"
        '
        'pnlTransporter
        '
        Me.pnlTransporter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTransporter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlTransporter.Controls.Add(Me.txtWHCode)
        Me.pnlTransporter.Controls.Add(Me.Label37)
        Me.pnlTransporter.Controls.Add(Me.txtProvinceCode)
        Me.pnlTransporter.Controls.Add(Me.Label36)
        Me.pnlTransporter.Controls.Add(Me.txtTransporterCode)
        Me.pnlTransporter.Controls.Add(Me.Label35)
        Me.pnlTransporter.Location = New System.Drawing.Point(688, 62)
        Me.pnlTransporter.Name = "pnlTransporter"
        Me.pnlTransporter.Size = New System.Drawing.Size(186, 80)
        Me.pnlTransporter.TabIndex = 58
        '
        'txtWHCode
        '
        Me.txtWHCode.Location = New System.Drawing.Point(109, 52)
        Me.txtWHCode.MaxLength = 1
        Me.txtWHCode.Name = "txtWHCode"
        Me.txtWHCode.Size = New System.Drawing.Size(70, 21)
        Me.txtWHCode.TabIndex = 51
        Me.txtWHCode.Text = "txtWHCode"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(3, 52)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(100, 20)
        Me.Label37.TabIndex = 52
        Me.Label37.Text = "Warehouse Code :"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtProvinceCode
        '
        Me.txtProvinceCode.Location = New System.Drawing.Point(109, 28)
        Me.txtProvinceCode.MaxLength = 4
        Me.txtProvinceCode.Name = "txtProvinceCode"
        Me.txtProvinceCode.Size = New System.Drawing.Size(70, 21)
        Me.txtProvinceCode.TabIndex = 49
        Me.txtProvinceCode.Text = "txtProvinceCode"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(3, 28)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(100, 20)
        Me.Label36.TabIndex = 50
        Me.Label36.Text = "Province Code :"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTransporterCode
        '
        Me.txtTransporterCode.Location = New System.Drawing.Point(109, 4)
        Me.txtTransporterCode.MaxLength = 3
        Me.txtTransporterCode.Name = "txtTransporterCode"
        Me.txtTransporterCode.Size = New System.Drawing.Size(70, 21)
        Me.txtTransporterCode.TabIndex = 47
        Me.txtTransporterCode.Text = "txtTransporterCode"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(3, 3)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(100, 20)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "Transporter Code :"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.Enabled = False
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label33.Location = New System.Drawing.Point(626, 38)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(111, 16)
        Me.Label33.TabIndex = 52
        Me.Label33.Text = "Export Status :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label33.Visible = False
        '
        'lblExportStatus
        '
        Me.lblExportStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExportStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExportStatus.Enabled = False
        Me.lblExportStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblExportStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblExportStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Location = New System.Drawing.Point(743, 36)
        Me.lblExportStatus.Name = "lblExportStatus"
        Me.lblExportStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblExportStatus.TabIndex = 53
        Me.lblExportStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Visible = False
        '
        'pnlRef
        '
        Me.pnlRef.Controls.Add(Me.dtDocDate)
        Me.pnlRef.Controls.Add(Me.Label5)
        Me.pnlRef.Controls.Add(Me.dtRefDocDate)
        Me.pnlRef.Controls.Add(Me.lblDocNo)
        Me.pnlRef.Controls.Add(Me.txtRefDocNo)
        Me.pnlRef.Controls.Add(Me.Label2)
        Me.pnlRef.Controls.Add(Me.btnLookupRefDocNo)
        Me.pnlRef.Controls.Add(Me.Label11)
        Me.pnlRef.Controls.Add(Me.Label13)
        Me.pnlRef.Location = New System.Drawing.Point(6, 14)
        Me.pnlRef.Name = "pnlRef"
        Me.pnlRef.Size = New System.Drawing.Size(505, 52)
        Me.pnlRef.TabIndex = 0
        '
        'dtDocDate
        '
        Me.dtDocDate.CustomFormat = "dd MMMM yyyy"
        Me.dtDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDocDate.Location = New System.Drawing.Point(98, 27)
        Me.dtDocDate.Name = "dtDocDate"
        Me.dtDocDate.Size = New System.Drawing.Size(130, 21)
        Me.dtDocDate.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtRefDocDate
        '
        Me.dtRefDocDate.CustomFormat = "dd MMMM yyyy"
        Me.dtRefDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtRefDocDate.Location = New System.Drawing.Point(371, 27)
        Me.dtRefDocDate.Name = "dtRefDocDate"
        Me.dtRefDocDate.Size = New System.Drawing.Size(130, 21)
        Me.dtRefDocDate.TabIndex = 47
        '
        'lblDocNo
        '
        Me.lblDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocNo.ForeColor = System.Drawing.Color.Black
        Me.lblDocNo.Location = New System.Drawing.Point(98, 3)
        Me.lblDocNo.Name = "lblDocNo"
        Me.lblDocNo.Size = New System.Drawing.Size(131, 20)
        Me.lblDocNo.TabIndex = 27
        Me.lblDocNo.Text = "lblDocNo"
        Me.lblDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRefDocNo
        '
        Me.txtRefDocNo.Location = New System.Drawing.Point(371, 3)
        Me.txtRefDocNo.MaxLength = 15
        Me.txtRefDocNo.Name = "txtRefDocNo"
        Me.txtRefDocNo.Size = New System.Drawing.Size(100, 21)
        Me.txtRefDocNo.TabIndex = 0
        Me.txtRefDocNo.Text = "txtRefDocNo"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Document No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLookupRefDocNo
        '
        Me.btnLookupRefDocNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupRefDocNo.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupRefDocNo.Location = New System.Drawing.Point(477, 2)
        Me.btnLookupRefDocNo.Name = "btnLookupRefDocNo"
        Me.btnLookupRefDocNo.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupRefDocNo.TabIndex = 39
        Me.btnLookupRefDocNo.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(233, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 20)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Referent Document Date :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(238, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(130, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Referent Document No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(633, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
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
        Me.lblDocStatus.Location = New System.Drawing.Point(743, 13)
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
        Me.txtNote.Location = New System.Drawing.Point(469, 91)
        Me.txtNote.MaxLength = 300
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(213, 46)
        Me.txtNote.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(472, 75)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 13)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlSales
        '
        Me.pnlSales.Controls.Add(Me.lblVanDesc)
        Me.pnlSales.Controls.Add(Me.lblVolume)
        Me.pnlSales.Controls.Add(Me.Label16)
        Me.pnlSales.Controls.Add(Me.btnLookupSales)
        Me.pnlSales.Controls.Add(Me.txtSalesNo)
        Me.pnlSales.Controls.Add(Me.lblSalesDesc)
        Me.pnlSales.Controls.Add(Me.lblVanNo)
        Me.pnlSales.Controls.Add(Me.Label4)
        Me.pnlSales.Controls.Add(Me.Label6)
        Me.pnlSales.Location = New System.Drawing.Point(6, 89)
        Me.pnlSales.Name = "pnlSales"
        Me.pnlSales.Size = New System.Drawing.Size(457, 50)
        Me.pnlSales.TabIndex = 2
        '
        'lblVanDesc
        '
        Me.lblVanDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVanDesc.Location = New System.Drawing.Point(135, 26)
        Me.lblVanDesc.Name = "lblVanDesc"
        Me.lblVanDesc.Size = New System.Drawing.Size(142, 20)
        Me.lblVanDesc.TabIndex = 33
        Me.lblVanDesc.Text = "lblVanDesc"
        Me.lblVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVolume
        '
        Me.lblVolume.BackColor = System.Drawing.SystemColors.Control
        Me.lblVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVolume.Location = New System.Drawing.Point(329, 26)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(115, 20)
        Me.lblVolume.TabIndex = 32
        Me.lblVolume.Text = "lbVolume"
        Me.lblVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(279, 30)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 13)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "Volume :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLookupSales
        '
        Me.btnLookupSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupSales.Location = New System.Drawing.Point(200, 2)
        Me.btnLookupSales.Name = "btnLookupSales"
        Me.btnLookupSales.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSales.TabIndex = 27
        Me.btnLookupSales.TabStop = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(98, 3)
        Me.txtSalesNo.MaxLength = 10
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(100, 21)
        Me.txtSalesNo.TabIndex = 0
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'lblSalesDesc
        '
        Me.lblSalesDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSalesDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesDesc.Location = New System.Drawing.Point(224, 3)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(221, 20)
        Me.lblSalesDesc.TabIndex = 28
        Me.lblSalesDesc.Text = "lblSalesDesc"
        Me.lblSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVanNo
        '
        Me.lblVanNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblVanNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVanNo.Location = New System.Drawing.Point(72, 26)
        Me.lblVanNo.Name = "lblVanNo"
        Me.lblVanNo.Size = New System.Drawing.Size(60, 20)
        Me.lblVanNo.TabIndex = 30
        Me.lblVanNo.Text = "lblVanNo"
        Me.lblVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Salesman :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(11, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 16)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Van :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlWarehouse
        '
        Me.pnlWarehouse.Controls.Add(Me.Label7)
        Me.pnlWarehouse.Controls.Add(Me.txtWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.btnLookupWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.lblWarehouse)
        Me.pnlWarehouse.Location = New System.Drawing.Point(6, 64)
        Me.pnlWarehouse.Name = "pnlWarehouse"
        Me.pnlWarehouse.Size = New System.Drawing.Size(457, 26)
        Me.pnlWarehouse.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(13, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 16)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Warehouse :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWarehouse
        '
        Me.txtWarehouse.BackColor = System.Drawing.Color.Pink
        Me.txtWarehouse.Location = New System.Drawing.Point(98, 3)
        Me.txtWarehouse.Name = "txtWarehouse"
        Me.txtWarehouse.Size = New System.Drawing.Size(100, 21)
        Me.txtWarehouse.TabIndex = 0
        Me.txtWarehouse.Text = "txtWarehouse"
        '
        'btnLookupWarehouse
        '
        Me.btnLookupWarehouse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupWarehouse.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupWarehouse.Location = New System.Drawing.Point(200, 2)
        Me.btnLookupWarehouse.Name = "btnLookupWarehouse"
        Me.btnLookupWarehouse.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupWarehouse.TabIndex = 42
        Me.btnLookupWarehouse.TabStop = False
        '
        'lblWarehouse
        '
        Me.lblWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.lblWarehouse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblWarehouse.ForeColor = System.Drawing.Color.Black
        Me.lblWarehouse.Location = New System.Drawing.Point(224, 3)
        Me.lblWarehouse.Name = "lblWarehouse"
        Me.lblWarehouse.Size = New System.Drawing.Size(221, 20)
        Me.lblWarehouse.TabIndex = 41
        Me.lblWarehouse.Text = "lblWarehouse"
        Me.lblWarehouse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnChangeStatus
        '
        Me.btnChangeStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangeStatus.Enabled = False
        Me.btnChangeStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangeStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnChangeStatus.Location = New System.Drawing.Point(524, 430)
        Me.btnChangeStatus.Name = "btnChangeStatus"
        Me.btnChangeStatus.Size = New System.Drawing.Size(130, 28)
        Me.btnChangeStatus.TabIndex = 49
        Me.btnChangeStatus.Text = "Change Status D => N"
        Me.btnChangeStatus.UseVisualStyleBackColor = True
        Me.btnChangeStatus.Visible = False
        '
        'gbStockStatus
        '
        Me.gbStockStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbStockStatus.Controls.Add(Me.lblUpdateStkDate)
        Me.gbStockStatus.Controls.Add(Me.lblUpdateStk)
        Me.gbStockStatus.Controls.Add(Me.Label14)
        Me.gbStockStatus.Controls.Add(Me.btnUpdateStk)
        Me.gbStockStatus.Location = New System.Drawing.Point(795, 4)
        Me.gbStockStatus.Name = "gbStockStatus"
        Me.gbStockStatus.Size = New System.Drawing.Size(377, 44)
        Me.gbStockStatus.TabIndex = 6
        Me.gbStockStatus.TabStop = False
        Me.gbStockStatus.Text = "Stock"
        '
        'lblUpdateStkDate
        '
        Me.lblUpdateStkDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdateStkDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblUpdateStkDate.ForeColor = System.Drawing.Color.Black
        Me.lblUpdateStkDate.Location = New System.Drawing.Point(209, 15)
        Me.lblUpdateStkDate.Name = "lblUpdateStkDate"
        Me.lblUpdateStkDate.Size = New System.Drawing.Size(162, 20)
        Me.lblUpdateStkDate.TabIndex = 28
        Me.lblUpdateStkDate.Text = "lblUpdateStkDate"
        Me.lblUpdateStkDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.lblUpdateStk.Text = "No"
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
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(368, 12)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 5
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'gbReqeust
        '
        Me.gbReqeust.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbReqeust.Controls.Add(Me.btnCancelRequest)
        Me.gbReqeust.Controls.Add(Me.btnPrintRequest)
        Me.gbReqeust.Controls.Add(Me.lbShipTo)
        Me.gbReqeust.Controls.Add(Me.Label23)
        Me.gbReqeust.Controls.Add(Me.lbShipDate)
        Me.gbReqeust.Controls.Add(Me.Label27)
        Me.gbReqeust.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbReqeust.Location = New System.Drawing.Point(898, 48)
        Me.gbReqeust.Name = "gbReqeust"
        Me.gbReqeust.Size = New System.Drawing.Size(274, 148)
        Me.gbReqeust.TabIndex = 49
        Me.gbReqeust.TabStop = False
        Me.gbReqeust.Text = "Request"
        '
        'btnCancelRequest
        '
        Me.btnCancelRequest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelRequest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCancelRequest.Location = New System.Drawing.Point(103, 113)
        Me.btnCancelRequest.Name = "btnCancelRequest"
        Me.btnCancelRequest.Size = New System.Drawing.Size(70, 24)
        Me.btnCancelRequest.TabIndex = 31
        Me.btnCancelRequest.TabStop = False
        Me.btnCancelRequest.Text = "Cancel"
        '
        'btnPrintRequest
        '
        Me.btnPrintRequest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrintRequest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPrintRequest.Location = New System.Drawing.Point(11, 113)
        Me.btnPrintRequest.Name = "btnPrintRequest"
        Me.btnPrintRequest.Size = New System.Drawing.Size(86, 24)
        Me.btnPrintRequest.TabIndex = 30
        Me.btnPrintRequest.TabStop = False
        Me.btnPrintRequest.Text = "Print Request"
        '
        'lbShipTo
        '
        Me.lbShipTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lbShipTo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbShipTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbShipTo.ForeColor = System.Drawing.Color.Black
        Me.lbShipTo.Location = New System.Drawing.Point(6, 60)
        Me.lbShipTo.Name = "lbShipTo"
        Me.lbShipTo.Size = New System.Drawing.Size(262, 50)
        Me.lbShipTo.TabIndex = 29
        Me.lbShipTo.Text = "lbShipTo"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 41)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(49, 13)
        Me.Label23.TabIndex = 28
        Me.Label23.Text = "Ship To :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbShipDate
        '
        Me.lbShipDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbShipDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbShipDate.ForeColor = System.Drawing.Color.Black
        Me.lbShipDate.Location = New System.Drawing.Point(77, 13)
        Me.lbShipDate.Name = "lbShipDate"
        Me.lbShipDate.Size = New System.Drawing.Size(96, 20)
        Me.lbShipDate.TabIndex = 27
        Me.lbShipDate.Text = "lbShipDate"
        Me.lbShipDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(5, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(72, 16)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Shipped Date :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbProduct
        '
        Me.gbProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbProduct.Controls.Add(Me.lblCoverageDay)
        Me.gbProduct.Controls.Add(Me.Label34)
        Me.gbProduct.Controls.Add(Me.lblRequestQty)
        Me.gbProduct.Controls.Add(Me.lblRequestAll)
        Me.gbProduct.Controls.Add(Me.lblWHStock)
        Me.gbProduct.Controls.Add(Me.lblSeq)
        Me.gbProduct.Controls.Add(Me.txtItemCode)
        Me.gbProduct.Controls.Add(Me.btnLookupItem)
        Me.gbProduct.Controls.Add(Me.lbItemDesc)
        Me.gbProduct.Controls.Add(Me.lblCurrentStock)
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
        Me.gbProduct.Controls.Add(Me.Label32)
        Me.gbProduct.Controls.Add(Me.Label31)
        Me.gbProduct.Controls.Add(Me.Label29)
        Me.gbProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProduct.Location = New System.Drawing.Point(12, 195)
        Me.gbProduct.Name = "gbProduct"
        Me.gbProduct.Size = New System.Drawing.Size(1160, 100)
        Me.gbProduct.TabIndex = 1
        Me.gbProduct.TabStop = False
        Me.gbProduct.Text = "Product Information"
        '
        'lblCoverageDay
        '
        Me.lblCoverageDay.BackColor = System.Drawing.SystemColors.Control
        Me.lblCoverageDay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCoverageDay.ForeColor = System.Drawing.Color.Red
        Me.lblCoverageDay.Location = New System.Drawing.Point(223, 74)
        Me.lblCoverageDay.Name = "lblCoverageDay"
        Me.lblCoverageDay.Size = New System.Drawing.Size(82, 20)
        Me.lblCoverageDay.TabIndex = 29
        Me.lblCoverageDay.Text = "lblCoverageDay"
        Me.lblCoverageDay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(226, 58)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(76, 13)
        Me.Label34.TabIndex = 30
        Me.Label34.Text = "Coverage Day"
        '
        'lblRequestQty
        '
        Me.lblRequestQty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRequestQty.Location = New System.Drawing.Point(513, 32)
        Me.lblRequestQty.Name = "lblRequestQty"
        Me.lblRequestQty.Size = New System.Drawing.Size(100, 20)
        Me.lblRequestQty.TabIndex = 27
        Me.lblRequestQty.Text = "lblRequestQty"
        Me.lblRequestQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRequestAll
        '
        Me.lblRequestAll.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRequestAll.Location = New System.Drawing.Point(117, 74)
        Me.lblRequestAll.Name = "lblRequestAll"
        Me.lblRequestAll.Size = New System.Drawing.Size(100, 20)
        Me.lblRequestAll.TabIndex = 24
        Me.lblRequestAll.Text = "lblRequestAll"
        Me.lblRequestAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWHStock
        '
        Me.lblWHStock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWHStock.Location = New System.Drawing.Point(11, 74)
        Me.lblWHStock.Name = "lblWHStock"
        Me.lblWHStock.Size = New System.Drawing.Size(100, 20)
        Me.lblWHStock.TabIndex = 23
        Me.lblWHStock.Text = "lblWHStock"
        Me.lblWHStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'lblCurrentStock
        '
        Me.lblCurrentStock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrentStock.Location = New System.Drawing.Point(407, 32)
        Me.lblCurrentStock.Name = "lblCurrentStock"
        Me.lblCurrentStock.Size = New System.Drawing.Size(100, 20)
        Me.lblCurrentStock.TabIndex = 7
        Me.lblCurrentStock.Text = "lblCurrentStock"
        Me.lblCurrentStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.Pink
        Me.txtQty.Location = New System.Drawing.Point(619, 32)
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
        Me.lbPrice.Location = New System.Drawing.Point(759, 32)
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
        Me.ComboUnit.Location = New System.Drawing.Point(670, 32)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(83, 21)
        Me.ComboUnit.TabIndex = 2
        '
        'lbItemWeight
        '
        Me.lbItemWeight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemWeight.Location = New System.Drawing.Point(656, 74)
        Me.lbItemWeight.Name = "lbItemWeight"
        Me.lbItemWeight.Size = New System.Drawing.Size(75, 20)
        Me.lbItemWeight.TabIndex = 22
        Me.lbItemWeight.Text = "lbItemWeight"
        Me.lbItemWeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbCurrentWeight
        '
        Me.lbCurrentWeight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCurrentWeight.Location = New System.Drawing.Point(491, 74)
        Me.lbCurrentWeight.Name = "lbCurrentWeight"
        Me.lbCurrentWeight.Size = New System.Drawing.Size(78, 20)
        Me.lbCurrentWeight.TabIndex = 20
        Me.lbCurrentWeight.Text = "lbCurrentWeight"
        Me.lbCurrentWeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbCurrentVolume
        '
        Me.lbCurrentVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCurrentVolume.Location = New System.Drawing.Point(407, 74)
        Me.lbCurrentVolume.Name = "lbCurrentVolume"
        Me.lbCurrentVolume.Size = New System.Drawing.Size(78, 20)
        Me.lbCurrentVolume.TabIndex = 9
        Me.lbCurrentVolume.Text = "lbCurrentVolume"
        Me.lbCurrentVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbItemVolume
        '
        Me.lbItemVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemVolume.Location = New System.Drawing.Point(575, 74)
        Me.lbItemVolume.Name = "lbItemVolume"
        Me.lbItemVolume.Size = New System.Drawing.Size(75, 20)
        Me.lbItemVolume.TabIndex = 17
        Me.lbItemVolume.Text = "lbItemVolume"
        Me.lbItemVolume.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAddItem
        '
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Location = New System.Drawing.Point(734, 64)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(100, 30)
        Me.btnAddItem.TabIndex = 3
        Me.btnAddItem.Text = "Add Item"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(759, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Price"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(670, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Unit"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(610, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Transfer"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(410, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Current Quantity"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(162, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Description"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(39, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Item Code"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(653, 57)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(76, 13)
        Me.Label30.TabIndex = 21
        Me.Label30.Text = "Requis Weight"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(489, 57)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(81, 13)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "Current Weight"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(405, 57)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 13)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Current Volume"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(572, 57)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 13)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Requis Volume"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(516, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(92, 13)
        Me.Label32.TabIndex = 28
        Me.Label32.Text = "Request Quantity"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(120, 58)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(106, 13)
        Me.Label31.TabIndex = 26
        Me.Label31.Text = "All Request Quantity"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(14, 58)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(107, 13)
        Me.Label29.TabIndex = 25
        Me.Label29.Text = "Warehouse Quantity"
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
        Me.DetailGrid.Location = New System.Drawing.Point(12, 301)
        Me.DetailGrid.Name = "DetailGrid"
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.DetailGrid.Size = New System.Drawing.Size(1160, 172)
        Me.DetailGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("DetailGrid.Styles"))
        Me.DetailGrid.TabIndex = 2
        '
        'lblLastModified
        '
        Me.lblLastModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastModified.Enabled = False
        Me.lblLastModified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLastModified.ForeColor = System.Drawing.Color.Green
        Me.lblLastModified.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastModified.Location = New System.Drawing.Point(12, 493)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.Size = New System.Drawing.Size(166, 23)
        Me.lblLastModified.TabIndex = 55
        Me.lblLastModified.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLastModified.Visible = False
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(184, 527)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 54
        Me.Label18.Text = "F2 : Lookup"
        Me.Label18.Visible = False
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.Location = New System.Drawing.Point(98, 519)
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
        Me.btnEditItem.Location = New System.Drawing.Point(12, 519)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(80, 30)
        Me.btnEditItem.TabIndex = 3
        Me.btnEditItem.TabStop = False
        Me.btnEditItem.Text = "Edit Item"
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
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Location = New System.Drawing.Point(739, 479)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(433, 70)
        Me.Panel1.TabIndex = 56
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
        Me.Label26.Location = New System.Drawing.Point(237, 4)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 13)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "Transfer"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'btnSuggestion
        '
        Me.btnSuggestion.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSuggestion.Enabled = False
        Me.btnSuggestion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSuggestion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSuggestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSuggestion.Location = New System.Drawing.Point(474, 12)
        Me.btnSuggestion.Name = "btnSuggestion"
        Me.btnSuggestion.Size = New System.Drawing.Size(100, 30)
        Me.btnSuggestion.TabIndex = 57
        Me.btnSuggestion.Text = "Suggestion"
        Me.btnSuggestion.UseVisualStyleBackColor = False
        Me.btnSuggestion.Visible = False
        '
        'frmTransferToVan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 561)
        Me.Controls.Add(Me.btnChangeStatus)
        Me.Controls.Add(Me.gbStockStatus)
        Me.Controls.Add(Me.btnSuggestion)
        Me.Controls.Add(Me.gbReqeust)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblLastModified)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.btnDeleteItem)
        Me.Controls.Add(Me.btnEditItem)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.gbProduct)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransferToVan"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transfer to Van"
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        Me.pnlTransporter.ResumeLayout(False)
        Me.pnlTransporter.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlRef.PerformLayout()
        Me.pnlSales.ResumeLayout(False)
        Me.pnlSales.PerformLayout()
        Me.pnlWarehouse.ResumeLayout(False)
        Me.pnlWarehouse.PerformLayout()
        Me.gbStockStatus.ResumeLayout(False)
        Me.gbStockStatus.PerformLayout()
        Me.gbReqeust.ResumeLayout(False)
        Me.gbReqeust.PerformLayout()
        Me.gbProduct.ResumeLayout(False)
        Me.gbProduct.PerformLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
