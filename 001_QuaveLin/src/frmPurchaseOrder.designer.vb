Partial Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbxDocument = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblExportStatus = New System.Windows.Forms.Label
        Me.pnlRef = New System.Windows.Forms.Panel
        Me.lblDocNo = New System.Windows.Forms.Label
        Me.DTPDocDate = New System.Windows.Forms.DateTimePicker
        Me.btnCopyForm = New System.Windows.Forms.Button
        Me.dtRefDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRefDocNo = New System.Windows.Forms.TextBox
        Me.btnLookupRefDocNo = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDocStatus = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlWarehouse = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtWarehouse = New System.Windows.Forms.TextBox
        Me.btnLookupWarehouse = New System.Windows.Forms.Button
        Me.lblWarehouse = New System.Windows.Forms.Label
        Me.pnlSupplier = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSupplier = New System.Windows.Forms.TextBox
        Me.lblSupplier = New System.Windows.Forms.Label
        Me.btnLookupSupplier = New System.Windows.Forms.Button
        Me.gbProduct = New System.Windows.Forms.GroupBox
        Me.chbIsFree = New System.Windows.Forms.CheckBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.lbAmount = New System.Windows.Forms.Label
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.gbDiscountDetail = New System.Windows.Forms.GroupBox
        Me.txtTotalAmtDisc = New System.Windows.Forms.TextBox
        Me.txtDiscBaht = New System.Windows.Forms.TextBox
        Me.txtPer2 = New System.Windows.Forms.TextBox
        Me.txtPer1 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtPer3 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblSeq = New System.Windows.Forms.Label
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.btnLookupItem = New System.Windows.Forms.Button
        Me.lbItemDesc = New System.Windows.Forms.Label
        Me.lbCurrentStock = New System.Windows.Forms.Label
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.lbPrice = New System.Windows.Forms.Label
        Me.ComboUnit = New System.Windows.Forms.ComboBox
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnDeleteItem = New System.Windows.Forms.Button
        Me.btnEditItem = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblSubTotal = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblTotalBillDiscount = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblBeforeVatTotal = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblVatTotal = New System.Windows.Forms.Label
        Me.lblNetTotal = New System.Windows.Forms.Label
        Me.dgvPO = New System.Windows.Forms.DataGridView
        Me.colSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColIsFree = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colCurrentQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colReceived = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPending = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUnitCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUnitFactor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUnitName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDiscPer1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDiscPer2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDiscPer3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDiscPerAmt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDiscPerBaht = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAmt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTotalDisc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAmtAfterDisc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colNetAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colVatAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTotalIncludingVat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAvgDiscPer = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAvgDiscBaht = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnApproved = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnBackToPending = New System.Windows.Forms.Button
        Me.btnApplyDisc = New System.Windows.Forms.Button
        Me.pnlManualDiscountH = New System.Windows.Forms.Panel
        Me.lblManualDiscount = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtDiscBahtH = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtDiscPerH = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.gbxDocument.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.pnlWarehouse.SuspendLayout()
        Me.pnlSupplier.SuspendLayout()
        Me.gbProduct.SuspendLayout()
        Me.gbDiscountDetail.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvPO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlManualDiscountH.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.AutoSize = True
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(294, 30)
        Me.XpCaption1.TabIndex = 2
        Me.XpCaption1.Text = "49. Purchase Order"
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.gbxDocument.Size = New System.Drawing.Size(996, 125)
        Me.gbxDocument.TabIndex = 2
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document Information"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(742, 39)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 16)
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
        Me.lblExportStatus.Location = New System.Drawing.Point(859, 37)
        Me.lblExportStatus.Name = "lblExportStatus"
        Me.lblExportStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblExportStatus.TabIndex = 51
        Me.lblExportStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Visible = False
        '
        'pnlRef
        '
        Me.pnlRef.Controls.Add(Me.lblDocNo)
        Me.pnlRef.Controls.Add(Me.DTPDocDate)
        Me.pnlRef.Controls.Add(Me.btnCopyForm)
        Me.pnlRef.Controls.Add(Me.dtRefDocDate)
        Me.pnlRef.Controls.Add(Me.Label5)
        Me.pnlRef.Controls.Add(Me.Label11)
        Me.pnlRef.Controls.Add(Me.Label2)
        Me.pnlRef.Controls.Add(Me.txtRefDocNo)
        Me.pnlRef.Controls.Add(Me.btnLookupRefDocNo)
        Me.pnlRef.Controls.Add(Me.Label13)
        Me.pnlRef.Location = New System.Drawing.Point(6, 14)
        Me.pnlRef.Name = "pnlRef"
        Me.pnlRef.Size = New System.Drawing.Size(662, 52)
        Me.pnlRef.TabIndex = 49
        '
        'lblDocNo
        '
        Me.lblDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocNo.ForeColor = System.Drawing.Color.Black
        Me.lblDocNo.Location = New System.Drawing.Point(100, 3)
        Me.lblDocNo.Name = "lblDocNo"
        Me.lblDocNo.Size = New System.Drawing.Size(142, 20)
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
        Me.DTPDocDate.Size = New System.Drawing.Size(142, 20)
        Me.DTPDocDate.TabIndex = 29
        '
        'btnCopyForm
        '
        Me.btnCopyForm.BackColor = System.Drawing.Color.DodgerBlue
        Me.btnCopyForm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCopyForm.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCopyForm.ForeColor = System.Drawing.Color.Red
        Me.btnCopyForm.Location = New System.Drawing.Point(248, 5)
        Me.btnCopyForm.Name = "btnCopyForm"
        Me.btnCopyForm.Size = New System.Drawing.Size(86, 44)
        Me.btnCopyForm.TabIndex = 81
        Me.btnCopyForm.TabStop = False
        Me.btnCopyForm.Text = "Copy From"
        Me.btnCopyForm.UseVisualStyleBackColor = False
        '
        'dtRefDocDate
        '
        Me.dtRefDocDate.CustomFormat = "dd MMMM yyyy"
        Me.dtRefDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtRefDocDate.Location = New System.Drawing.Point(497, 27)
        Me.dtRefDocDate.Name = "dtRefDocDate"
        Me.dtRefDocDate.Size = New System.Drawing.Size(130, 20)
        Me.dtRefDocDate.TabIndex = 47
        Me.dtRefDocDate.Visible = False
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
        Me.Label11.Location = New System.Drawing.Point(356, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 20)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Referent Document Date :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Visible = False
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
        Me.txtRefDocNo.Location = New System.Drawing.Point(497, 3)
        Me.txtRefDocNo.MaxLength = 15
        Me.txtRefDocNo.Name = "txtRefDocNo"
        Me.txtRefDocNo.Size = New System.Drawing.Size(130, 20)
        Me.txtRefDocNo.TabIndex = 0
        Me.txtRefDocNo.Text = "txtRefNo"
        Me.txtRefDocNo.Visible = False
        '
        'btnLookupRefDocNo
        '
        Me.btnLookupRefDocNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupRefDocNo.Image = Global.QuaveLin.My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupRefDocNo.Location = New System.Drawing.Point(629, 2)
        Me.btnLookupRefDocNo.Name = "btnLookupRefDocNo"
        Me.btnLookupRefDocNo.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupRefDocNo.TabIndex = 39
        Me.btnLookupRefDocNo.TabStop = False
        Me.btnLookupRefDocNo.Visible = False
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(356, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(136, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Referent Document No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label13.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(742, 16)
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
        Me.lblDocStatus.Location = New System.Drawing.Point(859, 14)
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
        Me.txtNote.MaxLength = 200
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(449, 40)
        Me.txtNote.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label25.Location = New System.Drawing.Point(544, 63)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(36, 13)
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
        Me.txtWarehouse.Size = New System.Drawing.Size(100, 20)
        Me.txtWarehouse.TabIndex = 0
        Me.txtWarehouse.Text = "txtWarehouse"
        '
        'btnLookupWarehouse
        '
        Me.btnLookupWarehouse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupWarehouse.Image = Global.QuaveLin.My.Resources.Resources.Computer_System_48_16x16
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
        Me.txtSupplier.Size = New System.Drawing.Size(100, 20)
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
        Me.btnLookupSupplier.Image = Global.QuaveLin.My.Resources.Resources.Computer_System_48_16x16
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
        Me.gbProduct.Controls.Add(Me.Label27)
        Me.gbProduct.Controls.Add(Me.lbAmount)
        Me.gbProduct.Controls.Add(Me.txtPrice)
        Me.gbProduct.Controls.Add(Me.gbDiscountDetail)
        Me.gbProduct.Controls.Add(Me.lblSeq)
        Me.gbProduct.Controls.Add(Me.txtItemCode)
        Me.gbProduct.Controls.Add(Me.btnLookupItem)
        Me.gbProduct.Controls.Add(Me.lbItemDesc)
        Me.gbProduct.Controls.Add(Me.lbCurrentStock)
        Me.gbProduct.Controls.Add(Me.txtQty)
        Me.gbProduct.Controls.Add(Me.lbPrice)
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
        Me.gbProduct.Size = New System.Drawing.Size(996, 111)
        Me.gbProduct.TabIndex = 0
        Me.gbProduct.TabStop = False
        Me.gbProduct.Text = "Product Information"
        '
        'chbIsFree
        '
        Me.chbIsFree.Location = New System.Drawing.Point(401, 34)
        Me.chbIsFree.Name = "chbIsFree"
        Me.chbIsFree.Size = New System.Drawing.Size(60, 17)
        Me.chbIsFree.TabIndex = 36
        Me.chbIsFree.Text = "Free"
        Me.chbIsFree.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(902, 14)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(76, 13)
        Me.Label27.TabIndex = 17
        Me.Label27.Text = "Amount"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbAmount
        '
        Me.lbAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbAmount.Location = New System.Drawing.Point(899, 33)
        Me.lbAmount.Name = "lbAmount"
        Me.lbAmount.Size = New System.Drawing.Size(79, 20)
        Me.lbAmount.TabIndex = 16
        Me.lbAmount.Text = "lbAmount"
        Me.lbAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(814, 32)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(79, 20)
        Me.txtPrice.TabIndex = 1
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gbDiscountDetail
        '
        Me.gbDiscountDetail.Controls.Add(Me.txtTotalAmtDisc)
        Me.gbDiscountDetail.Controls.Add(Me.txtDiscBaht)
        Me.gbDiscountDetail.Controls.Add(Me.txtPer2)
        Me.gbDiscountDetail.Controls.Add(Me.txtPer1)
        Me.gbDiscountDetail.Controls.Add(Me.Label19)
        Me.gbDiscountDetail.Controls.Add(Me.Label18)
        Me.gbDiscountDetail.Controls.Add(Me.Label14)
        Me.gbDiscountDetail.Controls.Add(Me.Label17)
        Me.gbDiscountDetail.Controls.Add(Me.txtPer3)
        Me.gbDiscountDetail.Controls.Add(Me.Label8)
        Me.gbDiscountDetail.ForeColor = System.Drawing.Color.Blue
        Me.gbDiscountDetail.Location = New System.Drawing.Point(8, 57)
        Me.gbDiscountDetail.Name = "gbDiscountDetail"
        Me.gbDiscountDetail.Size = New System.Drawing.Size(586, 44)
        Me.gbDiscountDetail.TabIndex = 2
        Me.gbDiscountDetail.TabStop = False
        Me.gbDiscountDetail.Text = "Discount"
        '
        'txtTotalAmtDisc
        '
        Me.txtTotalAmtDisc.Enabled = False
        Me.txtTotalAmtDisc.Location = New System.Drawing.Point(488, 20)
        Me.txtTotalAmtDisc.Name = "txtTotalAmtDisc"
        Me.txtTotalAmtDisc.Size = New System.Drawing.Size(87, 20)
        Me.txtTotalAmtDisc.TabIndex = 16
        '
        'txtDiscBaht
        '
        Me.txtDiscBaht.Location = New System.Drawing.Point(324, 20)
        Me.txtDiscBaht.Name = "txtDiscBaht"
        Me.txtDiscBaht.Size = New System.Drawing.Size(64, 20)
        Me.txtDiscBaht.TabIndex = 5
        '
        'txtPer2
        '
        Me.txtPer2.Location = New System.Drawing.Point(118, 19)
        Me.txtPer2.Name = "txtPer2"
        Me.txtPer2.Size = New System.Drawing.Size(53, 20)
        Me.txtPer2.TabIndex = 3
        '
        'txtPer1
        '
        Me.txtPer1.Location = New System.Drawing.Point(32, 19)
        Me.txtPer1.Name = "txtPer1"
        Me.txtPer1.Size = New System.Drawing.Size(53, 20)
        Me.txtPer1.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(271, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(49, 13)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "Amount :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(402, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(84, 13)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "Total Discount :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(183, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 13)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "%3"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(93, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(21, 13)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "%2"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPer3
        '
        Me.txtPer3.Location = New System.Drawing.Point(208, 20)
        Me.txtPer3.Name = "txtPer3"
        Me.txtPer3.Size = New System.Drawing.Size(53, 20)
        Me.txtPer3.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(7, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "%1"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.txtItemCode.Size = New System.Drawing.Size(100, 20)
        Me.txtItemCode.TabIndex = 0
        Me.txtItemCode.Text = "txtItemCode"
        '
        'btnLookupItem
        '
        Me.btnLookupItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupItem.Image = Global.QuaveLin.My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupItem.Location = New System.Drawing.Point(136, 31)
        Me.btnLookupItem.Name = "btnLookupItem"
        Me.btnLookupItem.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupItem.TabIndex = 0
        Me.btnLookupItem.TabStop = False
        '
        'lbItemDesc
        '
        Me.lbItemDesc.BackColor = System.Drawing.SystemColors.Control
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
        Me.lbCurrentStock.Location = New System.Drawing.Point(467, 32)
        Me.lbCurrentStock.Name = "lbCurrentStock"
        Me.lbCurrentStock.Size = New System.Drawing.Size(120, 20)
        Me.lbCurrentStock.TabIndex = 7
        Me.lbCurrentStock.Text = "lbCurrentStock"
        Me.lbCurrentStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.Pink
        Me.txtQty.Location = New System.Drawing.Point(593, 32)
        Me.txtQty.MaxLength = 6
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(45, 20)
        Me.txtQty.TabIndex = 1
        Me.txtQty.Text = "0000"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbPrice
        '
        Me.lbPrice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbPrice.Location = New System.Drawing.Point(733, 33)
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
        Me.ComboUnit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(644, 32)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(83, 21)
        Me.ComboUnit.TabIndex = 2
        '
        'btnAddItem
        '
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Location = New System.Drawing.Point(644, 70)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(133, 30)
        Me.btnAddItem.TabIndex = 3
        Me.btnAddItem.Text = "Add Item"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(811, 14)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Price"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(644, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Unit"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(591, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Quantity"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(469, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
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
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Item Code"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.Location = New System.Drawing.Point(98, 361)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(80, 30)
        Me.btnDeleteItem.TabIndex = 52
        Me.btnDeleteItem.TabStop = False
        Me.btnDeleteItem.Text = "Delete Item"
        '
        'btnEditItem
        '
        Me.btnEditItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditItem.Location = New System.Drawing.Point(12, 361)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(80, 30)
        Me.btnEditItem.TabIndex = 51
        Me.btnEditItem.TabStop = False
        Me.btnEditItem.Text = "Edit Item"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.lblSubTotal)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.lblTotalBillDiscount)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.lblBeforeVatTotal)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.lblVatTotal)
        Me.Panel1.Controls.Add(Me.lblNetTotal)
        Me.Panel1.Location = New System.Drawing.Point(701, 361)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(309, 123)
        Me.Panel1.TabIndex = 53
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSubTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSubTotal.ForeColor = System.Drawing.Color.Navy
        Me.lblSubTotal.Location = New System.Drawing.Point(189, 2)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(117, 23)
        Me.lblSubTotal.TabIndex = 77
        Me.lblSubTotal.Text = "0,000,000.00"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(55, 27)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(121, 18)
        Me.Label28.TabIndex = 79
        Me.Label28.Text = "Total Discount :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(57, 4)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(119, 18)
        Me.Label23.TabIndex = 78
        Me.Label23.Text = "Sub Total :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalBillDiscount
        '
        Me.lblTotalBillDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalBillDiscount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalBillDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblTotalBillDiscount.ForeColor = System.Drawing.Color.Navy
        Me.lblTotalBillDiscount.Location = New System.Drawing.Point(189, 25)
        Me.lblTotalBillDiscount.Name = "lblTotalBillDiscount"
        Me.lblTotalBillDiscount.Size = New System.Drawing.Size(117, 23)
        Me.lblTotalBillDiscount.TabIndex = 76
        Me.lblTotalBillDiscount.Text = "0,000.00"
        Me.lblTotalBillDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Location = New System.Drawing.Point(8, 99)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(168, 13)
        Me.Label22.TabIndex = 27
        Me.Label22.Text = "Total Including VAT :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(8, 53)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(168, 13)
        Me.Label21.TabIndex = 26
        Me.Label21.Text = "Total Before VAT :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBeforeVatTotal
        '
        Me.lblBeforeVatTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBeforeVatTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBeforeVatTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBeforeVatTotal.ForeColor = System.Drawing.Color.Navy
        Me.lblBeforeVatTotal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBeforeVatTotal.Location = New System.Drawing.Point(189, 48)
        Me.lblBeforeVatTotal.Name = "lblBeforeVatTotal"
        Me.lblBeforeVatTotal.Size = New System.Drawing.Size(117, 23)
        Me.lblBeforeVatTotal.TabIndex = 15
        Me.lblBeforeVatTotal.Text = "0,000,000.00"
        Me.lblBeforeVatTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Location = New System.Drawing.Point(8, 76)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(168, 13)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "VAT :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVatTotal
        '
        Me.lblVatTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVatTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVatTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblVatTotal.ForeColor = System.Drawing.Color.Navy
        Me.lblVatTotal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblVatTotal.Location = New System.Drawing.Point(189, 71)
        Me.lblVatTotal.Name = "lblVatTotal"
        Me.lblVatTotal.Size = New System.Drawing.Size(117, 23)
        Me.lblVatTotal.TabIndex = 19
        Me.lblVatTotal.Text = "0,000.00"
        Me.lblVatTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetTotal
        '
        Me.lblNetTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNetTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNetTotal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblNetTotal.ForeColor = System.Drawing.Color.Navy
        Me.lblNetTotal.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNetTotal.Location = New System.Drawing.Point(189, 94)
        Me.lblNetTotal.Name = "lblNetTotal"
        Me.lblNetTotal.Size = New System.Drawing.Size(117, 23)
        Me.lblNetTotal.TabIndex = 21
        Me.lblNetTotal.Text = "0,000,000.00"
        Me.lblNetTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvPO
        '
        Me.dgvPO.AllowUserToAddRows = False
        Me.dgvPO.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvPO.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeq, Me.colItemCode, Me.colDescription, Me.ColIsFree, Me.colCurrentQty, Me.colReceived, Me.colPending, Me.colUnitCode, Me.colUnitFactor, Me.colUnitName, Me.colPrice, Me.colQty, Me.colDiscPer1, Me.colDiscPer2, Me.colDiscPer3, Me.colDiscPerAmt, Me.colDiscPerBaht, Me.colAmt, Me.colTotalDisc, Me.colAmtAfterDisc, Me.colNetAmount, Me.colVatAmount, Me.colTotalIncludingVat, Me.ColAvgDiscPer, Me.ColAvgDiscBaht})
        Me.dgvPO.Location = New System.Drawing.Point(12, 296)
        Me.dgvPO.MultiSelect = False
        Me.dgvPO.Name = "dgvPO"
        Me.dgvPO.ReadOnly = True
        Me.dgvPO.RowHeadersVisible = False
        Me.dgvPO.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPO.Size = New System.Drawing.Size(998, 59)
        Me.dgvPO.TabIndex = 79
        '
        'colSeq
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSeq.DefaultCellStyle = DataGridViewCellStyle3
        Me.colSeq.HeaderText = "#"
        Me.colSeq.Name = "colSeq"
        Me.colSeq.ReadOnly = True
        Me.colSeq.Width = 30
        '
        'colItemCode
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colItemCode.DefaultCellStyle = DataGridViewCellStyle4
        Me.colItemCode.HeaderText = "Item Code"
        Me.colItemCode.Name = "colItemCode"
        Me.colItemCode.ReadOnly = True
        '
        'colDescription
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colDescription.DefaultCellStyle = DataGridViewCellStyle5
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        Me.colDescription.Width = 250
        '
        'ColIsFree
        '
        Me.ColIsFree.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ColIsFree.HeaderText = "Free"
        Me.ColIsFree.Name = "ColIsFree"
        Me.ColIsFree.ReadOnly = True
        Me.ColIsFree.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColIsFree.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColIsFree.Width = 56
        '
        'colCurrentQty
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.colCurrentQty.DefaultCellStyle = DataGridViewCellStyle6
        Me.colCurrentQty.FillWeight = 150.0!
        Me.colCurrentQty.HeaderText = "Quantity"
        Me.colCurrentQty.Name = "colCurrentQty"
        Me.colCurrentQty.ReadOnly = True
        Me.colCurrentQty.Width = 80
        '
        'colReceived
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colReceived.DefaultCellStyle = DataGridViewCellStyle7
        Me.colReceived.HeaderText = "Received"
        Me.colReceived.Name = "colReceived"
        Me.colReceived.ReadOnly = True
        Me.colReceived.Width = 80
        '
        'colPending
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPending.DefaultCellStyle = DataGridViewCellStyle8
        Me.colPending.HeaderText = "Pending"
        Me.colPending.Name = "colPending"
        Me.colPending.ReadOnly = True
        Me.colPending.Width = 80
        '
        'colUnitCode
        '
        Me.colUnitCode.HeaderText = "UnitCode"
        Me.colUnitCode.Name = "colUnitCode"
        Me.colUnitCode.ReadOnly = True
        Me.colUnitCode.Visible = False
        '
        'colUnitFactor
        '
        Me.colUnitFactor.HeaderText = "UnitFactor"
        Me.colUnitFactor.Name = "colUnitFactor"
        Me.colUnitFactor.ReadOnly = True
        Me.colUnitFactor.Visible = False
        '
        'colUnitName
        '
        Me.colUnitName.HeaderText = "Unit Name"
        Me.colUnitName.Name = "colUnitName"
        Me.colUnitName.ReadOnly = True
        '
        'colPrice
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "#,##0.00"
        Me.colPrice.DefaultCellStyle = DataGridViewCellStyle9
        Me.colPrice.HeaderText = "Price"
        Me.colPrice.Name = "colPrice"
        Me.colPrice.ReadOnly = True
        '
        'colQty
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQty.DefaultCellStyle = DataGridViewCellStyle10
        Me.colQty.HeaderText = "Qty"
        Me.colQty.Name = "colQty"
        Me.colQty.ReadOnly = True
        Me.colQty.Visible = False
        '
        'colDiscPer1
        '
        Me.colDiscPer1.HeaderText = "DiscPer1"
        Me.colDiscPer1.Name = "colDiscPer1"
        Me.colDiscPer1.ReadOnly = True
        Me.colDiscPer1.Visible = False
        '
        'colDiscPer2
        '
        Me.colDiscPer2.HeaderText = "DiscPer2"
        Me.colDiscPer2.Name = "colDiscPer2"
        Me.colDiscPer2.ReadOnly = True
        Me.colDiscPer2.Visible = False
        '
        'colDiscPer3
        '
        Me.colDiscPer3.HeaderText = "DiscPer3"
        Me.colDiscPer3.Name = "colDiscPer3"
        Me.colDiscPer3.ReadOnly = True
        Me.colDiscPer3.Visible = False
        '
        'colDiscPerAmt
        '
        Me.colDiscPerAmt.HeaderText = "DiscPerAmt"
        Me.colDiscPerAmt.Name = "colDiscPerAmt"
        Me.colDiscPerAmt.ReadOnly = True
        Me.colDiscPerAmt.Visible = False
        '
        'colDiscPerBaht
        '
        Me.colDiscPerBaht.HeaderText = "DiscPerBaht"
        Me.colDiscPerBaht.Name = "colDiscPerBaht"
        Me.colDiscPerBaht.ReadOnly = True
        Me.colDiscPerBaht.Visible = False
        '
        'colAmt
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAmt.DefaultCellStyle = DataGridViewCellStyle11
        Me.colAmt.HeaderText = "Amount"
        Me.colAmt.Name = "colAmt"
        Me.colAmt.ReadOnly = True
        '
        'colTotalDisc
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTotalDisc.DefaultCellStyle = DataGridViewCellStyle12
        Me.colTotalDisc.HeaderText = "Total Discount"
        Me.colTotalDisc.Name = "colTotalDisc"
        Me.colTotalDisc.ReadOnly = True
        '
        'colAmtAfterDisc
        '
        Me.colAmtAfterDisc.HeaderText = "Amt. AfterDiscount"
        Me.colAmtAfterDisc.Name = "colAmtAfterDisc"
        Me.colAmtAfterDisc.ReadOnly = True
        Me.colAmtAfterDisc.Visible = False
        Me.colAmtAfterDisc.Width = 150
        '
        'colNetAmount
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "C2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.colNetAmount.DefaultCellStyle = DataGridViewCellStyle13
        Me.colNetAmount.HeaderText = "Net Amount"
        Me.colNetAmount.Name = "colNetAmount"
        Me.colNetAmount.ReadOnly = True
        '
        'colVatAmount
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colVatAmount.DefaultCellStyle = DataGridViewCellStyle14
        Me.colVatAmount.HeaderText = "VAT"
        Me.colVatAmount.Name = "colVatAmount"
        Me.colVatAmount.ReadOnly = True
        Me.colVatAmount.Visible = False
        '
        'colTotalIncludingVat
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTotalIncludingVat.DefaultCellStyle = DataGridViewCellStyle15
        Me.colTotalIncludingVat.HeaderText = "Total Including VAT"
        Me.colTotalIncludingVat.Name = "colTotalIncludingVat"
        Me.colTotalIncludingVat.ReadOnly = True
        Me.colTotalIncludingVat.Visible = False
        Me.colTotalIncludingVat.Width = 150
        '
        'ColAvgDiscPer
        '
        Me.ColAvgDiscPer.HeaderText = "AvgDiscPer"
        Me.ColAvgDiscPer.Name = "ColAvgDiscPer"
        Me.ColAvgDiscPer.ReadOnly = True
        Me.ColAvgDiscPer.Visible = False
        '
        'ColAvgDiscBaht
        '
        Me.ColAvgDiscBaht.HeaderText = "AvgDiscBaht"
        Me.ColAvgDiscBaht.Name = "ColAvgDiscBaht"
        Me.ColAvgDiscBaht.ReadOnly = True
        Me.ColAvgDiscBaht.Visible = False
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(312, 12)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(82, 30)
        Me.btnApproved.TabIndex = 80
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'btnFinish
        '
        Me.btnFinish.BackColor = System.Drawing.Color.SeaGreen
        Me.btnFinish.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFinish.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnFinish.ForeColor = System.Drawing.Color.White
        Me.btnFinish.Location = New System.Drawing.Point(400, 12)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(104, 30)
        Me.btnFinish.TabIndex = 82
        Me.btnFinish.TabStop = False
        Me.btnFinish.Text = "Finish"
        Me.btnFinish.UseVisualStyleBackColor = False
        '
        'btnBackToPending
        '
        Me.btnBackToPending.BackColor = System.Drawing.Color.Khaki
        Me.btnBackToPending.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBackToPending.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnBackToPending.ForeColor = System.Drawing.Color.Red
        Me.btnBackToPending.Location = New System.Drawing.Point(400, 12)
        Me.btnBackToPending.Name = "btnBackToPending"
        Me.btnBackToPending.Size = New System.Drawing.Size(106, 30)
        Me.btnBackToPending.TabIndex = 83
        Me.btnBackToPending.TabStop = False
        Me.btnBackToPending.Text = "Pending"
        Me.btnBackToPending.UseVisualStyleBackColor = False
        '
        'btnApplyDisc
        '
        Me.btnApplyDisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyDisc.Location = New System.Drawing.Point(635, 386)
        Me.btnApplyDisc.Name = "btnApplyDisc"
        Me.btnApplyDisc.Size = New System.Drawing.Size(60, 23)
        Me.btnApplyDisc.TabIndex = 85
        Me.btnApplyDisc.Text = "Apply"
        Me.btnApplyDisc.UseVisualStyleBackColor = True
        '
        'pnlManualDiscountH
        '
        Me.pnlManualDiscountH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlManualDiscountH.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlManualDiscountH.Controls.Add(Me.lblManualDiscount)
        Me.pnlManualDiscountH.Controls.Add(Me.Label38)
        Me.pnlManualDiscountH.Controls.Add(Me.Label42)
        Me.pnlManualDiscountH.Controls.Add(Me.txtDiscBahtH)
        Me.pnlManualDiscountH.Controls.Add(Me.Label43)
        Me.pnlManualDiscountH.Controls.Add(Me.txtDiscPerH)
        Me.pnlManualDiscountH.Controls.Add(Me.Label44)
        Me.pnlManualDiscountH.Location = New System.Drawing.Point(400, 371)
        Me.pnlManualDiscountH.Name = "pnlManualDiscountH"
        Me.pnlManualDiscountH.Size = New System.Drawing.Size(229, 74)
        Me.pnlManualDiscountH.TabIndex = 84
        '
        'lblManualDiscount
        '
        Me.lblManualDiscount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblManualDiscount.Enabled = False
        Me.lblManualDiscount.Location = New System.Drawing.Point(103, 42)
        Me.lblManualDiscount.Name = "lblManualDiscount"
        Me.lblManualDiscount.Size = New System.Drawing.Size(116, 21)
        Me.lblManualDiscount.TabIndex = 21
        Me.lblManualDiscount.Text = "00,000.0000"
        Me.lblManualDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblManualDiscount.Visible = False
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Enabled = False
        Me.Label38.Location = New System.Drawing.Point(22, 46)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(75, 13)
        Me.Label38.TabIndex = 20
        Me.Label38.Text = "Total"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label38.Visible = False
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Location = New System.Drawing.Point(3, 18)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(94, 21)
        Me.Label42.TabIndex = 15
        Me.Label42.Text = "Manual Discount"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDiscBahtH
        '
        Me.txtDiscBahtH.BackColor = System.Drawing.Color.White
        Me.txtDiscBahtH.Location = New System.Drawing.Point(159, 18)
        Me.txtDiscBahtH.MaxLength = 8
        Me.txtDiscBahtH.Name = "txtDiscBahtH"
        Me.txtDiscBahtH.Size = New System.Drawing.Size(60, 20)
        Me.txtDiscBahtH.TabIndex = 13
        Me.txtDiscBahtH.Text = "0000.00"
        Me.txtDiscBahtH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Location = New System.Drawing.Point(159, 2)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(60, 13)
        Me.Label43.TabIndex = 14
        Me.Label43.Text = "Baht"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDiscPerH
        '
        Me.txtDiscPerH.BackColor = System.Drawing.Color.White
        Me.txtDiscPerH.Location = New System.Drawing.Point(103, 18)
        Me.txtDiscPerH.MaxLength = 8
        Me.txtDiscPerH.Name = "txtDiscPerH"
        Me.txtDiscPerH.Size = New System.Drawing.Size(50, 20)
        Me.txtDiscPerH.TabIndex = 11
        Me.txtDiscPerH.Text = "00.00"
        Me.txtDiscPerH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(103, 2)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(50, 13)
        Me.Label44.TabIndex = 12
        Me.Label44.Text = "%"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPurchaseOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 496)
        Me.Controls.Add(Me.btnApplyDisc)
        Me.Controls.Add(Me.pnlManualDiscountH)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnBackToPending)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.dgvPO)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnDeleteItem)
        Me.Controls.Add(Me.btnEditItem)
        Me.Controls.Add(Me.gbProduct)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.XpCaption1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchaseOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPurchase Order"
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlRef.PerformLayout()
        Me.pnlWarehouse.ResumeLayout(False)
        Me.pnlWarehouse.PerformLayout()
        Me.pnlSupplier.ResumeLayout(False)
        Me.pnlSupplier.PerformLayout()
        Me.gbProduct.ResumeLayout(False)
        Me.gbProduct.PerformLayout()
        Me.gbDiscountDetail.ResumeLayout(False)
        Me.gbDiscountDetail.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvPO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlManualDiscountH.ResumeLayout(False)
        Me.pnlManualDiscountH.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
