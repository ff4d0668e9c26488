Partial Class frmGoodsReturnSupplier
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGoodsReturnSupplier))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbProduct = New System.Windows.Forms.GroupBox
        Me.lblSeq = New System.Windows.Forms.Label
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.btnLookupItem = New System.Windows.Forms.Button
        Me.lbItemDesc = New System.Windows.Forms.Label
        Me.lbCurrentStock = New System.Windows.Forms.Label
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.lbPrice = New System.Windows.Forms.Label
        Me.ComboUnit = New System.Windows.Forms.ComboBox
        Me.lbItemWeight = New System.Windows.Forms.Label
        Me.lbCurrentWeight = New System.Windows.Forms.Label
        Me.lbCurrentVolume = New System.Windows.Forms.Label
        Me.lbItemVolume = New System.Windows.Forms.Label
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.gbxDocument = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.pnlRef = New System.Windows.Forms.Panel
        Me.dtRefDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtRefDocNo = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblDocNo = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnLookupRefDocNo = New System.Windows.Forms.Button
        Me.DTPDocDate = New System.Windows.Forms.DateTimePicker
        Me.lblExportStatus = New System.Windows.Forms.Label
        Me.pnlReturn = New System.Windows.Forms.Panel
        Me.rdoReturnDamage = New System.Windows.Forms.RadioButton
        Me.rdoReturnNormal = New System.Windows.Forms.RadioButton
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
        Me.Label18 = New System.Windows.Forms.Label
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblLastModified = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnDeleteItem = New System.Windows.Forms.Button
        Me.btnEditItem = New System.Windows.Forms.Button
        Me.gbStockStatus = New System.Windows.Forms.GroupBox
        Me.lblUpdateStk = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnUpdateStk = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnApproved = New System.Windows.Forms.Button
        Me.gbProduct.SuspendLayout()
        Me.gbxDocument.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.pnlReturn.SuspendLayout()
        Me.pnlWarehouse.SuspendLayout()
        Me.pnlSupplier.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbStockStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.AutoSize = True
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(450, 30)
        Me.XpCaption1.TabIndex = 1
        Me.XpCaption1.Text = "42. Goods Returned to Supplier [Warehouse -> Supplier]"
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
        Me.gbProduct.Controls.Add(Me.Label4)
        Me.gbProduct.Controls.Add(Me.Label12)
        Me.gbProduct.Controls.Add(Me.Label6)
        Me.gbProduct.Controls.Add(Me.Label10)
        Me.gbProduct.Controls.Add(Me.Label9)
        Me.gbProduct.Controls.Add(Me.Label30)
        Me.gbProduct.Controls.Add(Me.Label28)
        Me.gbProduct.Controls.Add(Me.Label19)
        Me.gbProduct.Controls.Add(Me.Label17)
        Me.gbProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProduct.Location = New System.Drawing.Point(12, 202)
        Me.gbProduct.Name = "gbProduct"
        Me.gbProduct.Size = New System.Drawing.Size(870, 100)
        Me.gbProduct.TabIndex = 1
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
        Me.lbItemDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.lbCurrentStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.txtQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.lbPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.ComboUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.lbItemWeight.Visible = False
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
        Me.lbCurrentWeight.Visible = False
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
        Me.lbCurrentVolume.Visible = False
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
        Me.lbItemVolume.Visible = False
        '
        'btnAddItem
        '
        Me.btnAddItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Location = New System.Drawing.Point(631, 64)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(133, 30)
        Me.btnAddItem.TabIndex = 3
        Me.btnAddItem.Text = "Add Item"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(689, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Price"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(600, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Unit"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(547, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Quantity"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(410, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Current Quantity"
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
        Me.Label30.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(380, 57)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(81, 13)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "Current Weight"
        Me.Label28.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(296, 57)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 13)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Current Volume"
        Me.Label19.Visible = False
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
        Me.Label17.Visible = False
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDocument.Controls.Add(Me.Label16)
        Me.gbxDocument.Controls.Add(Me.pnlRef)
        Me.gbxDocument.Controls.Add(Me.lblExportStatus)
        Me.gbxDocument.Controls.Add(Me.pnlReturn)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Controls.Add(Me.txtNote)
        Me.gbxDocument.Controls.Add(Me.Label25)
        Me.gbxDocument.Controls.Add(Me.pnlWarehouse)
        Me.gbxDocument.Controls.Add(Me.pnlSupplier)
        Me.gbxDocument.Location = New System.Drawing.Point(12, 48)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(870, 148)
        Me.gbxDocument.TabIndex = 0
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document"
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(617, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 16)
        Me.Label16.TabIndex = 52
        Me.Label16.Text = "Export Status :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.Visible = False
        '
        'pnlRef
        '
        Me.pnlRef.Controls.Add(Me.dtRefDocDate)
        Me.pnlRef.Controls.Add(Me.Label11)
        Me.pnlRef.Controls.Add(Me.txtRefDocNo)
        Me.pnlRef.Controls.Add(Me.Label13)
        Me.pnlRef.Controls.Add(Me.lblDocNo)
        Me.pnlRef.Controls.Add(Me.Label2)
        Me.pnlRef.Controls.Add(Me.Label5)
        Me.pnlRef.Controls.Add(Me.btnLookupRefDocNo)
        Me.pnlRef.Controls.Add(Me.DTPDocDate)
        Me.pnlRef.Location = New System.Drawing.Point(6, 14)
        Me.pnlRef.Name = "pnlRef"
        Me.pnlRef.Size = New System.Drawing.Size(505, 51)
        Me.pnlRef.TabIndex = 51
        '
        'dtRefDocDate
        '
        Me.dtRefDocDate.CustomFormat = "dd MMMM yyyy"
        Me.dtRefDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtRefDocDate.Location = New System.Drawing.Point(374, 26)
        Me.dtRefDocDate.Name = "dtRefDocDate"
        Me.dtRefDocDate.Size = New System.Drawing.Size(126, 21)
        Me.dtRefDocDate.TabIndex = 48
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(230, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 20)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Referent Document Date :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRefDocNo
        '
        Me.txtRefDocNo.Location = New System.Drawing.Point(374, 3)
        Me.txtRefDocNo.MaxLength = 15
        Me.txtRefDocNo.Name = "txtRefDocNo"
        Me.txtRefDocNo.Size = New System.Drawing.Size(126, 21)
        Me.txtRefDocNo.TabIndex = 0
        Me.txtRefDocNo.Text = "txtRefNo"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(239, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(130, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Referent Document No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.lblDocNo.Text = "lbDocNo"
        Me.lblDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Document No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(7, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLookupRefDocNo
        '
        Me.btnLookupRefDocNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupRefDocNo.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupRefDocNo.Location = New System.Drawing.Point(492, 3)
        Me.btnLookupRefDocNo.Name = "btnLookupRefDocNo"
        Me.btnLookupRefDocNo.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupRefDocNo.TabIndex = 39
        Me.btnLookupRefDocNo.TabStop = False
        Me.btnLookupRefDocNo.Visible = False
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
        'lblExportStatus
        '
        Me.lblExportStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExportStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExportStatus.Enabled = False
        Me.lblExportStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblExportStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblExportStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Location = New System.Drawing.Point(734, 40)
        Me.lblExportStatus.Name = "lblExportStatus"
        Me.lblExportStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblExportStatus.TabIndex = 53
        Me.lblExportStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Visible = False
        '
        'pnlReturn
        '
        Me.pnlReturn.Controls.Add(Me.rdoReturnDamage)
        Me.pnlReturn.Controls.Add(Me.rdoReturnNormal)
        Me.pnlReturn.Location = New System.Drawing.Point(6, 114)
        Me.pnlReturn.Name = "pnlReturn"
        Me.pnlReturn.Size = New System.Drawing.Size(505, 26)
        Me.pnlReturn.TabIndex = 50
        '
        'rdoReturnDamage
        '
        Me.rdoReturnDamage.AutoSize = True
        Me.rdoReturnDamage.Location = New System.Drawing.Point(237, 5)
        Me.rdoReturnDamage.Name = "rdoReturnDamage"
        Me.rdoReturnDamage.Size = New System.Drawing.Size(139, 17)
        Me.rdoReturnDamage.TabIndex = 53
        Me.rdoReturnDamage.Text = "Damaged Goods Return"
        Me.rdoReturnDamage.UseVisualStyleBackColor = True
        '
        'rdoReturnNormal
        '
        Me.rdoReturnNormal.AutoSize = True
        Me.rdoReturnNormal.Checked = True
        Me.rdoReturnNormal.Location = New System.Drawing.Point(63, 4)
        Me.rdoReturnNormal.Name = "rdoReturnNormal"
        Me.rdoReturnNormal.Size = New System.Drawing.Size(127, 17)
        Me.rdoReturnNormal.TabIndex = 52
        Me.rdoReturnNormal.TabStop = True
        Me.rdoReturnNormal.Text = "Normal Goods Return"
        Me.rdoReturnNormal.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(626, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 16)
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
        Me.lblDocStatus.Location = New System.Drawing.Point(734, 17)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblDocStatus.TabIndex = 48
        Me.lblDocStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(518, 98)
        Me.txtNote.MaxLength = 300
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(346, 42)
        Me.txtNote.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(521, 81)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 13)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlWarehouse
        '
        Me.pnlWarehouse.Controls.Add(Me.Label7)
        Me.pnlWarehouse.Controls.Add(Me.txtWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.btnLookupWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.lblWarehouse)
        Me.pnlWarehouse.Location = New System.Drawing.Point(6, 64)
        Me.pnlWarehouse.Name = "pnlWarehouse"
        Me.pnlWarehouse.Size = New System.Drawing.Size(505, 26)
        Me.pnlWarehouse.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(13, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 16)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "Warehouse :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWarehouse
        '
        Me.txtWarehouse.BackColor = System.Drawing.Color.Pink
        Me.txtWarehouse.Location = New System.Drawing.Point(100, 3)
        Me.txtWarehouse.Name = "txtWarehouse"
        Me.txtWarehouse.Size = New System.Drawing.Size(100, 21)
        Me.txtWarehouse.TabIndex = 1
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
        Me.pnlSupplier.Location = New System.Drawing.Point(6, 89)
        Me.pnlSupplier.Name = "pnlSupplier"
        Me.pnlSupplier.Size = New System.Drawing.Size(505, 26)
        Me.pnlSupplier.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 16)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Supplier :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSupplier
        '
        Me.txtSupplier.BackColor = System.Drawing.Color.Pink
        Me.txtSupplier.Location = New System.Drawing.Point(100, 3)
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
        Me.Panel1.Location = New System.Drawing.Point(462, 429)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(420, 70)
        Me.Panel1.TabIndex = 41
        Me.Panel1.Visible = False
        '
        'lbTotalVolume
        '
        Me.lbTotalVolume.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalVolume.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbTotalVolume.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbTotalVolume.ForeColor = System.Drawing.Color.Navy
        Me.lbTotalVolume.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbTotalVolume.Location = New System.Drawing.Point(300, 19)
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
        Me.lbTotalCurrentVolume.Location = New System.Drawing.Point(106, 19)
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
        Me.Label20.Location = New System.Drawing.Point(25, 24)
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
        Me.lbTotalRequisVolume.Location = New System.Drawing.Point(203, 19)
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
        Me.lbTotalRequisWeight.Location = New System.Drawing.Point(203, 44)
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
        Me.lbTotalWeight.Location = New System.Drawing.Point(300, 44)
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
        Me.Label24.Location = New System.Drawing.Point(25, 49)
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
        Me.lbTotalCurrentWeight.Location = New System.Drawing.Point(106, 44)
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
        Me.Label22.Location = New System.Drawing.Point(330, 4)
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
        Me.Label21.Location = New System.Drawing.Point(131, 4)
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
        Me.Label18.Location = New System.Drawing.Point(229, 4)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(39, 13)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "Requis"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.DetailGrid.Location = New System.Drawing.Point(12, 308)
        Me.DetailGrid.Name = "DetailGrid"
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.DetailGrid.Size = New System.Drawing.Size(870, 115)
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
        Me.lblLastModified.Location = New System.Drawing.Point(12, 443)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.Size = New System.Drawing.Size(166, 23)
        Me.lblLastModified.TabIndex = 45
        Me.lblLastModified.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLastModified.Visible = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Location = New System.Drawing.Point(184, 477)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "F2 : Lookup"
        Me.Label8.Visible = False
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.Location = New System.Drawing.Point(98, 469)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(80, 30)
        Me.btnDeleteItem.TabIndex = 4
        Me.btnDeleteItem.TabStop = False
        Me.btnDeleteItem.Text = "DELETE FROM Item"
        '
        'btnEditItem
        '
        Me.btnEditItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditItem.Location = New System.Drawing.Point(12, 469)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(80, 30)
        Me.btnEditItem.TabIndex = 3
        Me.btnEditItem.TabStop = False
        Me.btnEditItem.Text = "Edit Item"
        '
        'gbStockStatus
        '
        Me.gbStockStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbStockStatus.Controls.Add(Me.lblUpdateStk)
        Me.gbStockStatus.Controls.Add(Me.Label14)
        Me.gbStockStatus.Controls.Add(Me.btnUpdateStk)
        Me.gbStockStatus.Location = New System.Drawing.Point(574, 5)
        Me.gbStockStatus.Name = "gbStockStatus"
        Me.gbStockStatus.Size = New System.Drawing.Size(210, 44)
        Me.gbStockStatus.TabIndex = 5
        Me.gbStockStatus.TabStop = False
        Me.gbStockStatus.Text = "Stock"
        '
        'lblUpdateStk
        '
        Me.lblUpdateStk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdateStk.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblUpdateStk.ForeColor = System.Drawing.Color.Red
        Me.lblUpdateStk.Location = New System.Drawing.Point(57, 11)
        Me.lblUpdateStk.Name = "lblUpdateStk"
        Me.lblUpdateStk.Size = New System.Drawing.Size(40, 28)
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
        Me.btnUpdateStk.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUpdateStk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdateStk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnUpdateStk.Location = New System.Drawing.Point(103, 10)
        Me.btnUpdateStk.Name = "btnUpdateStk"
        Me.btnUpdateStk.Size = New System.Drawing.Size(100, 30)
        Me.btnUpdateStk.TabIndex = 0
        Me.btnUpdateStk.Text = "Update Stock"
        Me.btnUpdateStk.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(468, 12)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 85
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'frmGoodsReturnSupplier
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 511)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.gbStockStatus)
        Me.Controls.Add(Me.lblLastModified)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnDeleteItem)
        Me.Controls.Add(Me.btnEditItem)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.gbProduct)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGoodsReturnSupplier"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Goods Returned to Supplier"
        Me.gbProduct.ResumeLayout(False)
        Me.gbProduct.PerformLayout()
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlRef.PerformLayout()
        Me.pnlReturn.ResumeLayout(False)
        Me.pnlReturn.PerformLayout()
        Me.pnlWarehouse.ResumeLayout(False)
        Me.pnlWarehouse.PerformLayout()
        Me.pnlSupplier.ResumeLayout(False)
        Me.pnlSupplier.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbStockStatus.ResumeLayout(False)
        Me.gbStockStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
