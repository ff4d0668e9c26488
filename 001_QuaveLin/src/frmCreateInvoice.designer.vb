Partial Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbxDocument = New System.Windows.Forms.GroupBox
        Me.chbSelectVan = New System.Windows.Forms.CheckBox
        Me.pnlNote = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.pnlShipping = New System.Windows.Forms.Panel
        Me.btnLookupShipAddress = New System.Windows.Forms.Button
        Me.dtShipDate = New System.Windows.Forms.DateTimePicker
        Me.txtShipTo = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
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
        Me.pnlSales = New System.Windows.Forms.Panel
        Me.btnLookupCustomer = New System.Windows.Forms.Button
        Me.txtCustNo = New System.Windows.Forms.TextBox
        Me.lblCustName = New System.Windows.Forms.Label
        Me.btnLookupSales = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.lblSalesDesc = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlWarehouse = New System.Windows.Forms.Panel
        Me.labelWH = New System.Windows.Forms.Label
        Me.txtWarehouse = New System.Windows.Forms.TextBox
        Me.btnLookupWarehouse = New System.Windows.Forms.Button
        Me.lblWarehouse = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnChangeStatus = New System.Windows.Forms.Button
        Me.lblLastModified = New System.Windows.Forms.Label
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
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblTotalBillDiscount = New System.Windows.Forms.Label
        Me.lblSubTotal = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblNetTotal = New System.Windows.Forms.Label
        Me.lblVatTotal = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label37 = New System.Windows.Forms.Label
        Me.lblBeforeVatTotal = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.gbProduct = New System.Windows.Forms.GroupBox
        Me.lblStockOnVan = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnlDiscountDetail = New System.Windows.Forms.Panel
        Me.lblItemDisc = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtOtherDisc = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.lblTotalDiscountD = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtDiscPer3 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtDiscPer2 = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtDiscBaht = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtDiscPer1 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.chbIsFree = New System.Windows.Forms.CheckBox
        Me.lblSeq = New System.Windows.Forms.Label
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.btnLookupItem = New System.Windows.Forms.Button
        Me.lbItemDesc = New System.Windows.Forms.Label
        Me.txtQtyCS = New System.Windows.Forms.TextBox
        Me.ComboUnit = New System.Windows.Forms.ComboBox
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnDeleteItem = New System.Windows.Forms.Button
        Me.btnEditItem = New System.Windows.Forms.Button
        Me.btnApproved = New System.Windows.Forms.Button
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColStockOnVan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColQtyCS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnit = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDisc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDiscPer1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDiscPer2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDiscPer3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDiscBaht = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColOtherDisc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColNetAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVatAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColIsFree = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColVatStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitFactor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAvgBillDisc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAvgDiscPer = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAvgDiscBaht = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFreeBy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFlagFree = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFreeByPromType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFreeByPromNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFreeByPromCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFreeByStepNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColFreeGroupQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColOBSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlManualDiscountH = New System.Windows.Forms.Panel
        Me.lblManualDiscount = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtDiscBahtH = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtDiscPerH = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtBillDiscount = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.pnlBillDiscountH = New System.Windows.Forms.Panel
        Me.btnApplyDisc = New System.Windows.Forms.Button
        Me.btnPromotion = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.chbTemporaryBill = New System.Windows.Forms.CheckBox
        Me.pnlDirectShip = New System.Windows.Forms.Panel
        Me.chbShipByCustomer = New System.Windows.Forms.CheckBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.gbxDocument.SuspendLayout()
        Me.pnlNote.SuspendLayout()
        Me.pnlShipping.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.pnlSales.SuspendLayout()
        Me.pnlWarehouse.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.gbProduct.SuspendLayout()
        Me.pnlDiscountDetail.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlManualDiscountH.SuspendLayout()
        Me.pnlBillDiscountH.SuspendLayout()
        Me.pnlDirectShip.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 8)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(300, 30)
        Me.XpCaption1.TabIndex = 2
        Me.XpCaption1.Text = "Maintain Invoice"
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDocument.Controls.Add(Me.chbSelectVan)
        Me.gbxDocument.Controls.Add(Me.pnlNote)
        Me.gbxDocument.Controls.Add(Me.pnlShipping)
        Me.gbxDocument.Controls.Add(Me.lblExportStatus)
        Me.gbxDocument.Controls.Add(Me.pnlRef)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Controls.Add(Me.pnlSales)
        Me.gbxDocument.Controls.Add(Me.pnlWarehouse)
        Me.gbxDocument.Controls.Add(Me.Label14)
        Me.gbxDocument.Location = New System.Drawing.Point(12, 44)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(1060, 148)
        Me.gbxDocument.TabIndex = 0
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document"
        '
        'chbSelectVan
        '
        Me.chbSelectVan.AutoSize = True
        Me.chbSelectVan.ForeColor = System.Drawing.Color.Red
        Me.chbSelectVan.Location = New System.Drawing.Point(486, 69)
        Me.chbSelectVan.Name = "chbSelectVan"
        Me.chbSelectVan.Size = New System.Drawing.Size(101, 17)
        Me.chbSelectVan.TabIndex = 69
        Me.chbSelectVan.Text = "Select Van Only"
        Me.chbSelectVan.UseVisualStyleBackColor = True
        '
        'pnlNote
        '
        Me.pnlNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNote.Controls.Add(Me.Label25)
        Me.pnlNote.Controls.Add(Me.txtNote)
        Me.pnlNote.Location = New System.Drawing.Point(593, 113)
        Me.pnlNote.Name = "pnlNote"
        Me.pnlNote.Size = New System.Drawing.Size(356, 30)
        Me.pnlNote.TabIndex = 67
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(3, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(50, 16)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(59, 3)
        Me.txtNote.MaxLength = 200
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(294, 23)
        Me.txtNote.TabIndex = 3
        '
        'pnlShipping
        '
        Me.pnlShipping.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlShipping.Controls.Add(Me.btnLookupShipAddress)
        Me.pnlShipping.Controls.Add(Me.dtShipDate)
        Me.pnlShipping.Controls.Add(Me.txtShipTo)
        Me.pnlShipping.Controls.Add(Me.Label27)
        Me.pnlShipping.Controls.Add(Me.Label17)
        Me.pnlShipping.Location = New System.Drawing.Point(593, 64)
        Me.pnlShipping.Name = "pnlShipping"
        Me.pnlShipping.Size = New System.Drawing.Size(356, 50)
        Me.pnlShipping.TabIndex = 55
        '
        'btnLookupShipAddress
        '
        Me.btnLookupShipAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLookupShipAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupShipAddress.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupShipAddress.Location = New System.Drawing.Point(330, 25)
        Me.btnLookupShipAddress.Name = "btnLookupShipAddress"
        Me.btnLookupShipAddress.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupShipAddress.TabIndex = 55
        Me.btnLookupShipAddress.TabStop = False
        '
        'dtShipDate
        '
        Me.dtShipDate.CustomFormat = "dd MMM yyyy"
        Me.dtShipDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtShipDate.Location = New System.Drawing.Point(89, 2)
        Me.dtShipDate.Name = "dtShipDate"
        Me.dtShipDate.Size = New System.Drawing.Size(125, 21)
        Me.dtShipDate.TabIndex = 54
        '
        'txtShipTo
        '
        Me.txtShipTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtShipTo.Location = New System.Drawing.Point(59, 25)
        Me.txtShipTo.MaxLength = 200
        Me.txtShipTo.Multiline = True
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Size = New System.Drawing.Size(265, 23)
        Me.txtShipTo.TabIndex = 52
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 3)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 16)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Shipped Date :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(3, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(50, 16)
        Me.Label17.TabIndex = 53
        Me.Label17.Text = "Ship To :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExportStatus
        '
        Me.lblExportStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExportStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExportStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblExportStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblExportStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Location = New System.Drawing.Point(923, 36)
        Me.lblExportStatus.Name = "lblExportStatus"
        Me.lblExportStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblExportStatus.TabIndex = 51
        Me.lblExportStatus.Text = "lblExportStatus"
        Me.lblExportStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.pnlRef.Size = New System.Drawing.Size(500, 52)
        Me.pnlRef.TabIndex = 0
        '
        'dtDocDate
        '
        Me.dtDocDate.CustomFormat = "dd MMM yyyy"
        Me.dtDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDocDate.Location = New System.Drawing.Point(100, 26)
        Me.dtDocDate.Name = "dtDocDate"
        Me.dtDocDate.Size = New System.Drawing.Size(126, 21)
        Me.dtDocDate.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtRefDocDate
        '
        Me.dtRefDocDate.CustomFormat = "dd MMM yyyy"
        Me.dtRefDocDate.Enabled = False
        Me.dtRefDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtRefDocDate.Location = New System.Drawing.Point(373, 26)
        Me.dtRefDocDate.Name = "dtRefDocDate"
        Me.dtRefDocDate.Size = New System.Drawing.Size(125, 21)
        Me.dtRefDocDate.TabIndex = 47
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
        'txtRefDocNo
        '
        Me.txtRefDocNo.Enabled = False
        Me.txtRefDocNo.Location = New System.Drawing.Point(373, 3)
        Me.txtRefDocNo.MaxLength = 15
        Me.txtRefDocNo.Name = "txtRefDocNo"
        Me.txtRefDocNo.Size = New System.Drawing.Size(100, 21)
        Me.txtRefDocNo.TabIndex = 0
        Me.txtRefDocNo.Text = "txtRefDocNo"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 3)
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
        Me.btnLookupRefDocNo.Location = New System.Drawing.Point(475, 2)
        Me.btnLookupRefDocNo.Name = "btnLookupRefDocNo"
        Me.btnLookupRefDocNo.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupRefDocNo.TabIndex = 39
        Me.btnLookupRefDocNo.TabStop = False
        '
        'Label11
        '
        Me.Label11.Enabled = False
        Me.Label11.Location = New System.Drawing.Point(226, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(141, 20)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Referent Document Date :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(224, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(143, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Referent Document No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(808, 14)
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
        Me.lblDocStatus.Location = New System.Drawing.Point(923, 14)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblDocStatus.TabIndex = 48
        Me.lblDocStatus.Text = "lblDocStatus"
        Me.lblDocStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSales
        '
        Me.pnlSales.Controls.Add(Me.btnLookupCustomer)
        Me.pnlSales.Controls.Add(Me.txtCustNo)
        Me.pnlSales.Controls.Add(Me.lblCustName)
        Me.pnlSales.Controls.Add(Me.btnLookupSales)
        Me.pnlSales.Controls.Add(Me.Label3)
        Me.pnlSales.Controls.Add(Me.txtSalesNo)
        Me.pnlSales.Controls.Add(Me.lblSalesDesc)
        Me.pnlSales.Controls.Add(Me.Label4)
        Me.pnlSales.Location = New System.Drawing.Point(6, 89)
        Me.pnlSales.Name = "pnlSales"
        Me.pnlSales.Size = New System.Drawing.Size(500, 50)
        Me.pnlSales.TabIndex = 2
        '
        'btnLookupCustomer
        '
        Me.btnLookupCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupCustomer.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupCustomer.Location = New System.Drawing.Point(202, 25)
        Me.btnLookupCustomer.Name = "btnLookupCustomer"
        Me.btnLookupCustomer.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupCustomer.TabIndex = 31
        Me.btnLookupCustomer.TabStop = False
        '
        'txtCustNo
        '
        Me.txtCustNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCustNo.Enabled = False
        Me.txtCustNo.Location = New System.Drawing.Point(100, 26)
        Me.txtCustNo.MaxLength = 10
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.Size = New System.Drawing.Size(100, 21)
        Me.txtCustNo.TabIndex = 30
        Me.txtCustNo.Text = "txtCustNo"
        '
        'lblCustName
        '
        Me.lblCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCustName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustName.ForeColor = System.Drawing.Color.Black
        Me.lblCustName.Location = New System.Drawing.Point(227, 27)
        Me.lblCustName.Name = "lblCustName"
        Me.lblCustName.Size = New System.Drawing.Size(247, 19)
        Me.lblCustName.TabIndex = 29
        Me.lblCustName.Text = "lblCustName"
        '
        'btnLookupSales
        '
        Me.btnLookupSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupSales.Location = New System.Drawing.Point(202, 2)
        Me.btnLookupSales.Name = "btnLookupSales"
        Me.btnLookupSales.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSales.TabIndex = 27
        Me.btnLookupSales.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(3, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Customer  :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSalesNo.Enabled = False
        Me.txtSalesNo.Location = New System.Drawing.Point(100, 3)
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
        Me.lblSalesDesc.Location = New System.Drawing.Point(227, 3)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(247, 20)
        Me.lblSalesDesc.TabIndex = 28
        Me.lblSalesDesc.Text = "lblSalesDesc"
        Me.lblSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'pnlWarehouse
        '
        Me.pnlWarehouse.Controls.Add(Me.labelWH)
        Me.pnlWarehouse.Controls.Add(Me.txtWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.btnLookupWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.lblWarehouse)
        Me.pnlWarehouse.Location = New System.Drawing.Point(6, 64)
        Me.pnlWarehouse.Name = "pnlWarehouse"
        Me.pnlWarehouse.Size = New System.Drawing.Size(500, 26)
        Me.pnlWarehouse.TabIndex = 1
        '
        'labelWH
        '
        Me.labelWH.Location = New System.Drawing.Point(12, 4)
        Me.labelWH.Name = "labelWH"
        Me.labelWH.Size = New System.Drawing.Size(81, 16)
        Me.labelWH.TabIndex = 43
        Me.labelWH.Text = "Warehouse :"
        Me.labelWH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWarehouse
        '
        Me.txtWarehouse.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtWarehouse.Enabled = False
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
        Me.btnLookupWarehouse.TabIndex = 42
        Me.btnLookupWarehouse.TabStop = False
        '
        'lblWarehouse
        '
        Me.lblWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.lblWarehouse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblWarehouse.ForeColor = System.Drawing.Color.Black
        Me.lblWarehouse.Location = New System.Drawing.Point(227, 3)
        Me.lblWarehouse.Name = "lblWarehouse"
        Me.lblWarehouse.Size = New System.Drawing.Size(247, 20)
        Me.lblWarehouse.TabIndex = 41
        Me.lblWarehouse.Text = "lblWarehouse"
        Me.lblWarehouse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Location = New System.Drawing.Point(808, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(109, 16)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "Export Status :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnChangeStatus
        '
        Me.btnChangeStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangeStatus.Enabled = False
        Me.btnChangeStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangeStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnChangeStatus.Location = New System.Drawing.Point(935, 12)
        Me.btnChangeStatus.Name = "btnChangeStatus"
        Me.btnChangeStatus.Size = New System.Drawing.Size(130, 28)
        Me.btnChangeStatus.TabIndex = 49
        Me.btnChangeStatus.Text = "Change Status D => N"
        Me.btnChangeStatus.UseVisualStyleBackColor = True
        Me.btnChangeStatus.Visible = False
        '
        'lblLastModified
        '
        Me.lblLastModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastModified.Enabled = False
        Me.lblLastModified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLastModified.ForeColor = System.Drawing.Color.Green
        Me.lblLastModified.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastModified.Location = New System.Drawing.Point(12, 475)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.Size = New System.Drawing.Size(166, 23)
        Me.lblLastModified.TabIndex = 55
        Me.lblLastModified.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLastModified.Visible = False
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
        Me.Panel1.Location = New System.Drawing.Point(117, 519)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(433, 70)
        Me.Panel1.TabIndex = 56
        Me.Panel1.Visible = False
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
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label30.Location = New System.Drawing.Point(11, 77)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(136, 18)
        Me.Label30.TabIndex = 77
        Me.Label30.Text = "Total Including VAT :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(26, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(121, 18)
        Me.Label28.TabIndex = 75
        Me.Label28.Text = "Total Discount :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalBillDiscount
        '
        Me.lblTotalBillDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblTotalBillDiscount.ForeColor = System.Drawing.Color.Black
        Me.lblTotalBillDiscount.Location = New System.Drawing.Point(160, 20)
        Me.lblTotalBillDiscount.Name = "lblTotalBillDiscount"
        Me.lblTotalBillDiscount.Size = New System.Drawing.Size(96, 18)
        Me.lblTotalBillDiscount.TabIndex = 68
        Me.lblTotalBillDiscount.Text = "0,000.00"
        Me.lblTotalBillDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSubTotal.ForeColor = System.Drawing.Color.Black
        Me.lblSubTotal.Location = New System.Drawing.Point(160, 2)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(96, 18)
        Me.lblSubTotal.TabIndex = 69
        Me.lblSubTotal.Text = "0,000,000.00"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(28, 2)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(119, 18)
        Me.Label23.TabIndex = 70
        Me.Label23.Text = "Sub Total :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetTotal
        '
        Me.lblNetTotal.BackColor = System.Drawing.SystemColors.Control
        Me.lblNetTotal.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblNetTotal.ForeColor = System.Drawing.Color.Black
        Me.lblNetTotal.Location = New System.Drawing.Point(160, 77)
        Me.lblNetTotal.Name = "lblNetTotal"
        Me.lblNetTotal.Size = New System.Drawing.Size(96, 18)
        Me.lblNetTotal.TabIndex = 71
        Me.lblNetTotal.Text = "0,000,000.00"
        Me.lblNetTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVatTotal
        '
        Me.lblVatTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblVatTotal.ForeColor = System.Drawing.Color.Black
        Me.lblVatTotal.Location = New System.Drawing.Point(160, 57)
        Me.lblVatTotal.Name = "lblVatTotal"
        Me.lblVatTotal.Size = New System.Drawing.Size(96, 18)
        Me.lblVatTotal.TabIndex = 74
        Me.lblVatTotal.Text = "0,000.00"
        Me.lblVatTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.lblBeforeVatTotal)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.lblSubTotal)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.lblVatTotal)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.lblNetTotal)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.lblTotalBillDiscount)
        Me.Panel2.Location = New System.Drawing.Point(792, 439)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(280, 110)
        Me.Panel2.TabIndex = 58
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label37.Location = New System.Drawing.Point(18, 38)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(129, 18)
        Me.Label37.TabIndex = 79
        Me.Label37.Text = "Total Before VAT :"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBeforeVatTotal
        '
        Me.lblBeforeVatTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBeforeVatTotal.ForeColor = System.Drawing.Color.Black
        Me.lblBeforeVatTotal.Location = New System.Drawing.Point(160, 38)
        Me.lblBeforeVatTotal.Name = "lblBeforeVatTotal"
        Me.lblBeforeVatTotal.Size = New System.Drawing.Size(96, 18)
        Me.lblBeforeVatTotal.TabIndex = 78
        Me.lblBeforeVatTotal.Text = "0,000,000.00"
        Me.lblBeforeVatTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label29.Location = New System.Drawing.Point(18, 57)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(129, 18)
        Me.Label29.TabIndex = 76
        Me.Label29.Text = "VAT :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbProduct
        '
        Me.gbProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbProduct.Controls.Add(Me.txtPrice)
        Me.gbProduct.Controls.Add(Me.lblStockOnVan)
        Me.gbProduct.Controls.Add(Me.Label8)
        Me.gbProduct.Controls.Add(Me.pnlDiscountDetail)
        Me.gbProduct.Controls.Add(Me.chbIsFree)
        Me.gbProduct.Controls.Add(Me.lblSeq)
        Me.gbProduct.Controls.Add(Me.txtItemCode)
        Me.gbProduct.Controls.Add(Me.btnLookupItem)
        Me.gbProduct.Controls.Add(Me.lbItemDesc)
        Me.gbProduct.Controls.Add(Me.txtQtyCS)
        Me.gbProduct.Controls.Add(Me.ComboUnit)
        Me.gbProduct.Controls.Add(Me.btnAddItem)
        Me.gbProduct.Controls.Add(Me.Label15)
        Me.gbProduct.Controls.Add(Me.Label6)
        Me.gbProduct.Controls.Add(Me.Label12)
        Me.gbProduct.Controls.Add(Me.Label10)
        Me.gbProduct.Controls.Add(Me.Label9)
        Me.gbProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProduct.Location = New System.Drawing.Point(12, 198)
        Me.gbProduct.Name = "gbProduct"
        Me.gbProduct.Size = New System.Drawing.Size(1060, 105)
        Me.gbProduct.TabIndex = 59
        Me.gbProduct.TabStop = False
        Me.gbProduct.Text = "Product Information"
        '
        'lblStockOnVan
        '
        Me.lblStockOnVan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStockOnVan.Location = New System.Drawing.Point(530, 29)
        Me.lblStockOnVan.Name = "lblStockOnVan"
        Me.lblStockOnVan.Size = New System.Drawing.Size(86, 20)
        Me.lblStockOnVan.TabIndex = 7
        Me.lblStockOnVan.Text = "Stock"
        Me.lblStockOnVan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(530, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Onhand"
        '
        'pnlDiscountDetail
        '
        Me.pnlDiscountDetail.Controls.Add(Me.lblItemDisc)
        Me.pnlDiscountDetail.Controls.Add(Me.Label47)
        Me.pnlDiscountDetail.Controls.Add(Me.txtOtherDisc)
        Me.pnlDiscountDetail.Controls.Add(Me.Label45)
        Me.pnlDiscountDetail.Controls.Add(Me.lblTotalDiscountD)
        Me.pnlDiscountDetail.Controls.Add(Me.Label40)
        Me.pnlDiscountDetail.Controls.Add(Me.txtDiscPer3)
        Me.pnlDiscountDetail.Controls.Add(Me.Label36)
        Me.pnlDiscountDetail.Controls.Add(Me.txtDiscPer2)
        Me.pnlDiscountDetail.Controls.Add(Me.Label35)
        Me.pnlDiscountDetail.Controls.Add(Me.Label34)
        Me.pnlDiscountDetail.Controls.Add(Me.txtDiscBaht)
        Me.pnlDiscountDetail.Controls.Add(Me.Label33)
        Me.pnlDiscountDetail.Controls.Add(Me.txtDiscPer1)
        Me.pnlDiscountDetail.Controls.Add(Me.Label19)
        Me.pnlDiscountDetail.Location = New System.Drawing.Point(415, 56)
        Me.pnlDiscountDetail.Name = "pnlDiscountDetail"
        Me.pnlDiscountDetail.Size = New System.Drawing.Size(534, 43)
        Me.pnlDiscountDetail.TabIndex = 65
        '
        'lblItemDisc
        '
        Me.lblItemDisc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblItemDisc.Location = New System.Drawing.Point(434, 17)
        Me.lblItemDisc.Name = "lblItemDisc"
        Me.lblItemDisc.Size = New System.Drawing.Size(75, 21)
        Me.lblItemDisc.TabIndex = 25
        Me.lblItemDisc.Text = "00,000.0000"
        Me.lblItemDisc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblItemDisc.Visible = False
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Location = New System.Drawing.Point(434, 2)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(75, 13)
        Me.Label47.TabIndex = 24
        Me.Label47.Text = "ItemDisc"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label47.Visible = False
        '
        'txtOtherDisc
        '
        Me.txtOtherDisc.BackColor = System.Drawing.Color.White
        Me.txtOtherDisc.Location = New System.Drawing.Point(273, 18)
        Me.txtOtherDisc.MaxLength = 8
        Me.txtOtherDisc.Name = "txtOtherDisc"
        Me.txtOtherDisc.Size = New System.Drawing.Size(63, 21)
        Me.txtOtherDisc.TabIndex = 22
        Me.txtOtherDisc.Text = "0000.00"
        Me.txtOtherDisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Location = New System.Drawing.Point(273, 2)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(63, 13)
        Me.Label45.TabIndex = 23
        Me.Label45.Text = "Other Baht"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalDiscountD
        '
        Me.lblTotalDiscountD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalDiscountD.Location = New System.Drawing.Point(352, 17)
        Me.lblTotalDiscountD.Name = "lblTotalDiscountD"
        Me.lblTotalDiscountD.Size = New System.Drawing.Size(75, 21)
        Me.lblTotalDiscountD.TabIndex = 21
        Me.lblTotalDiscountD.Text = "00,000.0000"
        Me.lblTotalDiscountD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(352, 2)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(75, 13)
        Me.Label40.TabIndex = 20
        Me.Label40.Text = "Total"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDiscPer3
        '
        Me.txtDiscPer3.BackColor = System.Drawing.Color.White
        Me.txtDiscPer3.Location = New System.Drawing.Point(161, 18)
        Me.txtDiscPer3.MaxLength = 8
        Me.txtDiscPer3.Name = "txtDiscPer3"
        Me.txtDiscPer3.Size = New System.Drawing.Size(40, 21)
        Me.txtDiscPer3.TabIndex = 18
        Me.txtDiscPer3.Text = "00.00"
        Me.txtDiscPer3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(161, 2)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(40, 13)
        Me.Label36.TabIndex = 19
        Me.Label36.Text = "%"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDiscPer2
        '
        Me.txtDiscPer2.BackColor = System.Drawing.Color.White
        Me.txtDiscPer2.Location = New System.Drawing.Point(115, 18)
        Me.txtDiscPer2.MaxLength = 8
        Me.txtDiscPer2.Name = "txtDiscPer2"
        Me.txtDiscPer2.Size = New System.Drawing.Size(40, 21)
        Me.txtDiscPer2.TabIndex = 16
        Me.txtDiscPer2.Text = "00.00"
        Me.txtDiscPer2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(115, 2)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(40, 13)
        Me.Label35.TabIndex = 17
        Me.Label35.Text = "%"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(3, 18)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(60, 21)
        Me.Label34.TabIndex = 15
        Me.Label34.Text = "Discount"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDiscBaht
        '
        Me.txtDiscBaht.BackColor = System.Drawing.Color.White
        Me.txtDiscBaht.Location = New System.Drawing.Point(207, 18)
        Me.txtDiscBaht.MaxLength = 8
        Me.txtDiscBaht.Name = "txtDiscBaht"
        Me.txtDiscBaht.Size = New System.Drawing.Size(50, 21)
        Me.txtDiscBaht.TabIndex = 13
        Me.txtDiscBaht.Text = "0000.00"
        Me.txtDiscBaht.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(207, 2)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(50, 13)
        Me.Label33.TabIndex = 14
        Me.Label33.Text = "Baht"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDiscPer1
        '
        Me.txtDiscPer1.BackColor = System.Drawing.Color.White
        Me.txtDiscPer1.Location = New System.Drawing.Point(69, 18)
        Me.txtDiscPer1.MaxLength = 8
        Me.txtDiscPer1.Name = "txtDiscPer1"
        Me.txtDiscPer1.Size = New System.Drawing.Size(40, 21)
        Me.txtDiscPer1.TabIndex = 11
        Me.txtDiscPer1.Text = "00.00"
        Me.txtDiscPer1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(69, 2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "%"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chbIsFree
        '
        Me.chbIsFree.Location = New System.Drawing.Point(460, 32)
        Me.chbIsFree.Name = "chbIsFree"
        Me.chbIsFree.Size = New System.Drawing.Size(65, 17)
        Me.chbIsFree.TabIndex = 35
        Me.chbIsFree.Text = "Free"
        Me.chbIsFree.UseVisualStyleBackColor = True
        '
        'lblSeq
        '
        Me.lblSeq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeq.Location = New System.Drawing.Point(6, 30)
        Me.lblSeq.Name = "lblSeq"
        Me.lblSeq.Size = New System.Drawing.Size(26, 22)
        Me.lblSeq.TabIndex = 0
        Me.lblSeq.Text = "SQ"
        Me.lblSeq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtItemCode.Location = New System.Drawing.Point(38, 30)
        Me.txtItemCode.MaxLength = 20
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(100, 21)
        Me.txtItemCode.TabIndex = 0
        Me.txtItemCode.Text = "txtItemCode"
        '
        'btnLookupItem
        '
        Me.btnLookupItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupItem.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupItem.Location = New System.Drawing.Point(140, 29)
        Me.btnLookupItem.Name = "btnLookupItem"
        Me.btnLookupItem.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupItem.TabIndex = 3
        Me.btnLookupItem.TabStop = False
        '
        'lbItemDesc
        '
        Me.lbItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemDesc.Location = New System.Drawing.Point(164, 30)
        Me.lbItemDesc.Name = "lbItemDesc"
        Me.lbItemDesc.Size = New System.Drawing.Size(290, 20)
        Me.lbItemDesc.TabIndex = 5
        Me.lbItemDesc.Text = "lbItemDesc"
        Me.lbItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQtyCS
        '
        Me.txtQtyCS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtQtyCS.Location = New System.Drawing.Point(620, 29)
        Me.txtQtyCS.MaxLength = 8
        Me.txtQtyCS.Name = "txtQtyCS"
        Me.txtQtyCS.Size = New System.Drawing.Size(56, 21)
        Me.txtQtyCS.TabIndex = 1
        Me.txtQtyCS.Text = "0000.000"
        Me.txtQtyCS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ComboUnit
        '
        Me.ComboUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ComboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(682, 29)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(80, 21)
        Me.ComboUnit.TabIndex = 2
        '
        'btnAddItem
        '
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Location = New System.Drawing.Point(849, 25)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(100, 30)
        Me.btnAddItem.TabIndex = 3
        Me.btnAddItem.Text = "Add Item"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(768, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Price"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(682, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Unit"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(620, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Quantity"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(167, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Description"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(40, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Item Code"
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.Location = New System.Drawing.Point(98, 439)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(80, 30)
        Me.btnDeleteItem.TabIndex = 61
        Me.btnDeleteItem.TabStop = False
        Me.btnDeleteItem.Text = "Delete Item"
        '
        'btnEditItem
        '
        Me.btnEditItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditItem.Location = New System.Drawing.Point(12, 439)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(80, 30)
        Me.btnEditItem.TabIndex = 60
        Me.btnEditItem.TabStop = False
        Me.btnEditItem.Text = "Edit Item"
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(318, 8)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 64
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToAddRows = False
        Me.dgvDetail.AllowUserToDeleteRows = False
        Me.dgvDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetail.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSeq, Me.ColItemCode, Me.ColDesc, Me.ColStockOnVan, Me.ColQtyCS, Me.ColUnit, Me.ColPrice, Me.ColAmount, Me.ColItemDisc, Me.ColItemDiscPer1, Me.ColItemDiscPer2, Me.ColItemDiscPer3, Me.ColItemDiscBaht, Me.ColOtherDisc, Me.ColNetAmount, Me.ColVatAmount, Me.ColIsFree, Me.ColVatStatus, Me.ColQty, Me.ColUnitCode, Me.ColUnitFactor, Me.ColAvgBillDisc, Me.ColAvgDiscPer, Me.ColAvgDiscBaht, Me.ColFreeBy, Me.ColFlagFree, Me.ColFreeByPromType, Me.ColFreeByPromNo, Me.ColFreeByPromCode, Me.ColFreeByStepNo, Me.ColFreeGroupQty, Me.ColOBSeq})
        Me.dgvDetail.Location = New System.Drawing.Point(12, 309)
        Me.dgvDetail.MultiSelect = False
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetail.ShowCellErrors = False
        Me.dgvDetail.ShowCellToolTips = False
        Me.dgvDetail.ShowEditingIcon = False
        Me.dgvDetail.ShowRowErrors = False
        Me.dgvDetail.Size = New System.Drawing.Size(1060, 124)
        Me.dgvDetail.TabIndex = 65
        '
        'ColSeq
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ColSeq.DefaultCellStyle = DataGridViewCellStyle11
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Width = 40
        '
        'ColItemCode
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ColItemCode.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColItemCode.HeaderText = "Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        Me.ColItemCode.Width = 120
        '
        'ColDesc
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ColDesc.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColDesc.HeaderText = "Description"
        Me.ColDesc.Name = "ColDesc"
        Me.ColDesc.ReadOnly = True
        Me.ColDesc.Width = 250
        '
        'ColStockOnVan
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ColStockOnVan.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColStockOnVan.HeaderText = "Onhand"
        Me.ColStockOnVan.Name = "ColStockOnVan"
        Me.ColStockOnVan.ReadOnly = True
        '
        'ColQtyCS
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColQtyCS.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColQtyCS.HeaderText = "Quantity"
        Me.ColQtyCS.Name = "ColQtyCS"
        Me.ColQtyCS.ReadOnly = True
        Me.ColQtyCS.Width = 80
        '
        'ColUnit
        '
        Me.ColUnit.HeaderText = "Unit"
        Me.ColUnit.Name = "ColUnit"
        Me.ColUnit.ReadOnly = True
        Me.ColUnit.Width = 80
        '
        'ColPrice
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColPrice.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColPrice.HeaderText = "Price"
        Me.ColPrice.Name = "ColPrice"
        Me.ColPrice.ReadOnly = True
        '
        'ColAmount
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColAmount.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColAmount.HeaderText = "Amount"
        Me.ColAmount.Name = "ColAmount"
        Me.ColAmount.ReadOnly = True
        '
        'ColItemDisc
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColItemDisc.DefaultCellStyle = DataGridViewCellStyle7
        Me.ColItemDisc.HeaderText = "Discount"
        Me.ColItemDisc.Name = "ColItemDisc"
        Me.ColItemDisc.ReadOnly = True
        '
        'ColItemDiscPer1
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColItemDiscPer1.DefaultCellStyle = DataGridViewCellStyle8
        Me.ColItemDiscPer1.HeaderText = "%1"
        Me.ColItemDiscPer1.Name = "ColItemDiscPer1"
        Me.ColItemDiscPer1.ReadOnly = True
        Me.ColItemDiscPer1.Width = 50
        '
        'ColItemDiscPer2
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColItemDiscPer2.DefaultCellStyle = DataGridViewCellStyle9
        Me.ColItemDiscPer2.HeaderText = "%2"
        Me.ColItemDiscPer2.Name = "ColItemDiscPer2"
        Me.ColItemDiscPer2.ReadOnly = True
        Me.ColItemDiscPer2.Width = 50
        '
        'ColItemDiscPer3
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColItemDiscPer3.DefaultCellStyle = DataGridViewCellStyle12
        Me.ColItemDiscPer3.HeaderText = "%3"
        Me.ColItemDiscPer3.Name = "ColItemDiscPer3"
        Me.ColItemDiscPer3.ReadOnly = True
        Me.ColItemDiscPer3.Width = 50
        '
        'ColItemDiscBaht
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColItemDiscBaht.DefaultCellStyle = DataGridViewCellStyle13
        Me.ColItemDiscBaht.HeaderText = "Baht"
        Me.ColItemDiscBaht.Name = "ColItemDiscBaht"
        Me.ColItemDiscBaht.ReadOnly = True
        Me.ColItemDiscBaht.Width = 50
        '
        'ColOtherDisc
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColOtherDisc.DefaultCellStyle = DataGridViewCellStyle14
        Me.ColOtherDisc.HeaderText = "Other Discount"
        Me.ColOtherDisc.Name = "ColOtherDisc"
        Me.ColOtherDisc.ReadOnly = True
        '
        'ColNetAmount
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColNetAmount.DefaultCellStyle = DataGridViewCellStyle15
        Me.ColNetAmount.HeaderText = "Net Amount"
        Me.ColNetAmount.Name = "ColNetAmount"
        Me.ColNetAmount.ReadOnly = True
        Me.ColNetAmount.Width = 120
        '
        'ColVatAmount
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColVatAmount.DefaultCellStyle = DataGridViewCellStyle16
        Me.ColVatAmount.HeaderText = "Vat Amount"
        Me.ColVatAmount.Name = "ColVatAmount"
        Me.ColVatAmount.ReadOnly = True
        Me.ColVatAmount.Visible = False
        '
        'ColIsFree
        '
        Me.ColIsFree.HeaderText = "Free"
        Me.ColIsFree.Name = "ColIsFree"
        Me.ColIsFree.ReadOnly = True
        Me.ColIsFree.Width = 50
        '
        'ColVatStatus
        '
        Me.ColVatStatus.HeaderText = "VatStatus"
        Me.ColVatStatus.Name = "ColVatStatus"
        Me.ColVatStatus.ReadOnly = True
        Me.ColVatStatus.Visible = False
        Me.ColVatStatus.Width = 50
        '
        'ColQty
        '
        Me.ColQty.HeaderText = "Qty"
        Me.ColQty.Name = "ColQty"
        Me.ColQty.ReadOnly = True
        Me.ColQty.Visible = False
        Me.ColQty.Width = 50
        '
        'ColUnitCode
        '
        Me.ColUnitCode.HeaderText = "UnitCode"
        Me.ColUnitCode.Name = "ColUnitCode"
        Me.ColUnitCode.ReadOnly = True
        Me.ColUnitCode.Visible = False
        Me.ColUnitCode.Width = 50
        '
        'ColUnitFactor
        '
        Me.ColUnitFactor.HeaderText = "UnitFactor"
        Me.ColUnitFactor.Name = "ColUnitFactor"
        Me.ColUnitFactor.ReadOnly = True
        Me.ColUnitFactor.Visible = False
        Me.ColUnitFactor.Width = 50
        '
        'ColAvgBillDisc
        '
        Me.ColAvgBillDisc.HeaderText = "AvgBillDisc"
        Me.ColAvgBillDisc.Name = "ColAvgBillDisc"
        Me.ColAvgBillDisc.ReadOnly = True
        Me.ColAvgBillDisc.Visible = False
        '
        'ColAvgDiscPer
        '
        Me.ColAvgDiscPer.HeaderText = "AvgDiscPer"
        Me.ColAvgDiscPer.Name = "ColAvgDiscPer"
        Me.ColAvgDiscPer.ReadOnly = True
        Me.ColAvgDiscPer.Visible = False
        Me.ColAvgDiscPer.Width = 50
        '
        'ColAvgDiscBaht
        '
        Me.ColAvgDiscBaht.HeaderText = "AvgDiscBaht"
        Me.ColAvgDiscBaht.Name = "ColAvgDiscBaht"
        Me.ColAvgDiscBaht.ReadOnly = True
        Me.ColAvgDiscBaht.Visible = False
        Me.ColAvgDiscBaht.Width = 50
        '
        'ColFreeBy
        '
        Me.ColFreeBy.HeaderText = "FreeBy"
        Me.ColFreeBy.Name = "ColFreeBy"
        Me.ColFreeBy.ReadOnly = True
        '
        'ColFlagFree
        '
        Me.ColFlagFree.HeaderText = "FlagFree"
        Me.ColFlagFree.Name = "ColFlagFree"
        Me.ColFlagFree.ReadOnly = True
        '
        'ColFreeByPromType
        '
        Me.ColFreeByPromType.HeaderText = "FreeByPromType"
        Me.ColFreeByPromType.Name = "ColFreeByPromType"
        Me.ColFreeByPromType.ReadOnly = True
        '
        'ColFreeByPromNo
        '
        Me.ColFreeByPromNo.HeaderText = "FreeByPromNo"
        Me.ColFreeByPromNo.Name = "ColFreeByPromNo"
        Me.ColFreeByPromNo.ReadOnly = True
        '
        'ColFreeByPromCode
        '
        Me.ColFreeByPromCode.HeaderText = "FreeByPromCode"
        Me.ColFreeByPromCode.Name = "ColFreeByPromCode"
        Me.ColFreeByPromCode.ReadOnly = True
        '
        'ColFreeByStepNo
        '
        Me.ColFreeByStepNo.HeaderText = "FreeByStepNo"
        Me.ColFreeByStepNo.Name = "ColFreeByStepNo"
        Me.ColFreeByStepNo.ReadOnly = True
        '
        'ColFreeGroupQty
        '
        Me.ColFreeGroupQty.HeaderText = "FreeGroupQty"
        Me.ColFreeGroupQty.Name = "ColFreeGroupQty"
        Me.ColFreeGroupQty.ReadOnly = True
        '
        'ColOBSeq
        '
        Me.ColOBSeq.DataPropertyName = "Suggest"
        Me.ColOBSeq.HeaderText = "OBSeq"
        Me.ColOBSeq.Name = "ColOBSeq"
        Me.ColOBSeq.ReadOnly = True
        Me.ColOBSeq.Visible = False
        '
        'pnlManualDiscountH
        '
        Me.pnlManualDiscountH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlManualDiscountH.Controls.Add(Me.lblManualDiscount)
        Me.pnlManualDiscountH.Controls.Add(Me.Label38)
        Me.pnlManualDiscountH.Controls.Add(Me.Label42)
        Me.pnlManualDiscountH.Controls.Add(Me.txtDiscBahtH)
        Me.pnlManualDiscountH.Controls.Add(Me.Label43)
        Me.pnlManualDiscountH.Controls.Add(Me.txtDiscPerH)
        Me.pnlManualDiscountH.Controls.Add(Me.Label44)
        Me.pnlManualDiscountH.Location = New System.Drawing.Point(535, 439)
        Me.pnlManualDiscountH.Name = "pnlManualDiscountH"
        Me.pnlManualDiscountH.Size = New System.Drawing.Size(211, 74)
        Me.pnlManualDiscountH.TabIndex = 66
        '
        'lblManualDiscount
        '
        Me.lblManualDiscount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblManualDiscount.Enabled = False
        Me.lblManualDiscount.Location = New System.Drawing.Point(103, 42)
        Me.lblManualDiscount.Name = "lblManualDiscount"
        Me.lblManualDiscount.Size = New System.Drawing.Size(102, 21)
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
        Me.txtDiscBahtH.Location = New System.Drawing.Point(149, 18)
        Me.txtDiscBahtH.MaxLength = 8
        Me.txtDiscBahtH.Name = "txtDiscBahtH"
        Me.txtDiscBahtH.Size = New System.Drawing.Size(56, 21)
        Me.txtDiscBahtH.TabIndex = 13
        Me.txtDiscBahtH.Text = "0000.00"
        Me.txtDiscBahtH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Location = New System.Drawing.Point(149, 2)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(56, 13)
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
        Me.txtDiscPerH.Size = New System.Drawing.Size(40, 21)
        Me.txtDiscPerH.TabIndex = 11
        Me.txtDiscPerH.Text = "00.00"
        Me.txtDiscPerH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(103, 2)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(40, 13)
        Me.Label44.TabIndex = 12
        Me.Label44.Text = "%"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(3, 18)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(80, 21)
        Me.Label39.TabIndex = 22
        Me.Label39.Text = "Bill Discount"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBillDiscount
        '
        Me.txtBillDiscount.BackColor = System.Drawing.Color.White
        Me.txtBillDiscount.Location = New System.Drawing.Point(89, 18)
        Me.txtBillDiscount.MaxLength = 8
        Me.txtBillDiscount.Name = "txtBillDiscount"
        Me.txtBillDiscount.Size = New System.Drawing.Size(56, 21)
        Me.txtBillDiscount.TabIndex = 23
        Me.txtBillDiscount.Text = "0000.00"
        Me.txtBillDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Location = New System.Drawing.Point(89, 2)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(56, 13)
        Me.Label41.TabIndex = 24
        Me.Label41.Text = "Baht"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBillDiscountH
        '
        Me.pnlBillDiscountH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBillDiscountH.Controls.Add(Me.Label39)
        Me.pnlBillDiscountH.Controls.Add(Me.txtBillDiscount)
        Me.pnlBillDiscountH.Controls.Add(Me.Label41)
        Me.pnlBillDiscountH.Location = New System.Drawing.Point(378, 439)
        Me.pnlBillDiscountH.Name = "pnlBillDiscountH"
        Me.pnlBillDiscountH.Size = New System.Drawing.Size(154, 74)
        Me.pnlBillDiscountH.TabIndex = 67
        '
        'btnApplyDisc
        '
        Me.btnApplyDisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyDisc.Location = New System.Drawing.Point(752, 457)
        Me.btnApplyDisc.Name = "btnApplyDisc"
        Me.btnApplyDisc.Size = New System.Drawing.Size(60, 23)
        Me.btnApplyDisc.TabIndex = 68
        Me.btnApplyDisc.Text = "Apply"
        Me.btnApplyDisc.UseVisualStyleBackColor = True
        '
        'btnPromotion
        '
        Me.btnPromotion.BackColor = System.Drawing.Color.ForestGreen
        Me.btnPromotion.Enabled = False
        Me.btnPromotion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPromotion.ForeColor = System.Drawing.Color.White
        Me.btnPromotion.Location = New System.Drawing.Point(424, 8)
        Me.btnPromotion.Name = "btnPromotion"
        Me.btnPromotion.Size = New System.Drawing.Size(100, 30)
        Me.btnPromotion.TabIndex = 70
        Me.btnPromotion.TabStop = False
        Me.btnPromotion.Text = "Promotion"
        Me.btnPromotion.UseVisualStyleBackColor = False
        Me.btnPromotion.Visible = False
        '
        'chbTemporaryBill
        '
        Me.chbTemporaryBill.AutoSize = True
        Me.chbTemporaryBill.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chbTemporaryBill.Enabled = False
        Me.chbTemporaryBill.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbTemporaryBill.Location = New System.Drawing.Point(550, 8)
        Me.chbTemporaryBill.Name = "chbTemporaryBill"
        Me.chbTemporaryBill.Size = New System.Drawing.Size(141, 20)
        Me.chbTemporaryBill.TabIndex = 71
        Me.chbTemporaryBill.Text = "for Temporary Bill"
        Me.chbTemporaryBill.UseVisualStyleBackColor = False
        '
        'pnlDirectShip
        '
        Me.pnlDirectShip.Controls.Add(Me.chbShipByCustomer)
        Me.pnlDirectShip.Location = New System.Drawing.Point(714, 7)
        Me.pnlDirectShip.Name = "pnlDirectShip"
        Me.pnlDirectShip.Size = New System.Drawing.Size(150, 31)
        Me.pnlDirectShip.TabIndex = 72
        '
        'chbShipByCustomer
        '
        Me.chbShipByCustomer.AutoSize = True
        Me.chbShipByCustomer.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbShipByCustomer.ForeColor = System.Drawing.Color.Red
        Me.chbShipByCustomer.Location = New System.Drawing.Point(3, 3)
        Me.chbShipByCustomer.Name = "chbShipByCustomer"
        Me.chbShipByCustomer.Size = New System.Drawing.Size(126, 18)
        Me.chbShipByCustomer.TabIndex = 0
        Me.chbShipByCustomer.Text = "ลูกค้ามารับของเอง"
        Me.chbShipByCustomer.UseVisualStyleBackColor = True
        '
        'txtPrice
        '
        Me.txtPrice.Enabled = False
        Me.txtPrice.Location = New System.Drawing.Point(767, 30)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.ReadOnly = True
        Me.txtPrice.Size = New System.Drawing.Size(75, 21)
        Me.txtPrice.TabIndex = 66
        Me.txtPrice.Text = "0,000.0000"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmCreateInvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 561)
        Me.Controls.Add(Me.pnlDirectShip)
        Me.Controls.Add(Me.chbTemporaryBill)
        Me.Controls.Add(Me.btnPromotion)
        Me.Controls.Add(Me.btnApplyDisc)
        Me.Controls.Add(Me.pnlBillDiscountH)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.gbProduct)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.btnDeleteItem)
        Me.Controls.Add(Me.btnEditItem)
        Me.Controls.Add(Me.btnChangeStatus)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblLastModified)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.pnlManualDiscountH)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateInvoice"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maintain Invoice"
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        Me.pnlNote.ResumeLayout(False)
        Me.pnlNote.PerformLayout()
        Me.pnlShipping.ResumeLayout(False)
        Me.pnlShipping.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlRef.PerformLayout()
        Me.pnlSales.ResumeLayout(False)
        Me.pnlSales.PerformLayout()
        Me.pnlWarehouse.ResumeLayout(False)
        Me.pnlWarehouse.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.gbProduct.ResumeLayout(False)
        Me.gbProduct.PerformLayout()
        Me.pnlDiscountDetail.ResumeLayout(False)
        Me.pnlDiscountDetail.PerformLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlManualDiscountH.ResumeLayout(False)
        Me.pnlManualDiscountH.PerformLayout()
        Me.pnlBillDiscountH.ResumeLayout(False)
        Me.pnlBillDiscountH.PerformLayout()
        Me.pnlDirectShip.ResumeLayout(False)
        Me.pnlDirectShip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
