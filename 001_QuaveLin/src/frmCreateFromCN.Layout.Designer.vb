Partial Class frmCreateFromCN
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateFromCN))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.gbxDocument = New System.Windows.Forms.GroupBox()
        Me.chbSelectVan = New System.Windows.Forms.CheckBox()
        Me.lblExportStatus = New System.Windows.Forms.Label()
        Me.pnlRef = New System.Windows.Forms.Panel()
        Me.dtDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtRefDocDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDocNo = New System.Windows.Forms.Label()
        Me.txtRefDocNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnLookupRefDocNo = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDocStatus = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.btnChangeStatus = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.pnlSales = New System.Windows.Forms.Panel()
        Me.btnLookupCustomer = New System.Windows.Forms.Button()
        Me.txtCustNo = New System.Windows.Forms.TextBox()
        Me.lblCustName = New System.Windows.Forms.Label()
        Me.btnLookupSales = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSalesNo = New System.Windows.Forms.TextBox()
        Me.lblSalesDesc = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlWarehouse = New System.Windows.Forms.Panel()
        Me.labelWH = New System.Windows.Forms.Label()
        Me.txtWarehouse = New System.Windows.Forms.TextBox()
        Me.btnLookupWarehouse = New System.Windows.Forms.Button()
        Me.lblWarehouse = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DetailGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblLastModified = New System.Windows.Forms.Label()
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
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblSubTotal = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblNetTotal = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblTotalBillDiscount = New System.Windows.Forms.Label()
        Me.lblBeforeVatTotal = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblVatTotal = New System.Windows.Forms.Label()
        Me.gbProduct = New System.Windows.Forms.GroupBox()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.lblReturnPrice = New System.Windows.Forms.Label()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboReturnType = New System.Windows.Forms.ComboBox()
        Me.btnAddItem = New System.Windows.Forms.Button()
        Me.btnLookupItem = New System.Windows.Forms.Button()
        Me.chbIsFree = New System.Windows.Forms.CheckBox()
        Me.btnLookupInvoiceNo = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lblSeq = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.lbItemDesc = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.ComboUnit = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnDeleteItem = New System.Windows.Forms.Button()
        Me.btnEditItem = New System.Windows.Forms.Button()
        Me.Button_OB_View = New System.Windows.Forms.Button()
        Me.btnApproved = New System.Windows.Forms.Button()
        Me.btnApplyDisc = New System.Windows.Forms.Button()
        Me.pnlManualDiscountH = New System.Windows.Forms.Panel()
        Me.lblManualDiscount = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtDiscBahtH = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtDiscPerH = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.pnlCN = New System.Windows.Forms.Panel()
        Me.rdoReturnItem = New System.Windows.Forms.RadioButton()
        Me.rdoReturnAll = New System.Windows.Forms.RadioButton()
        Me.chbTemporaryBill = New System.Windows.Forms.CheckBox()
        Me.gbxDocument.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.pnlSales.SuspendLayout()
        Me.pnlWarehouse.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.gbProduct.SuspendLayout()
        Me.pnlManualDiscountH.SuspendLayout()
        Me.pnlCN.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(300, 30)
        Me.XpCaption1.TabIndex = 2
        Me.XpCaption1.Text = "Maintain Credit Note"
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDocument.Controls.Add(Me.chbSelectVan)
        Me.gbxDocument.Controls.Add(Me.lblExportStatus)
        Me.gbxDocument.Controls.Add(Me.pnlRef)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Controls.Add(Me.txtNote)
        Me.gbxDocument.Controls.Add(Me.btnChangeStatus)
        Me.gbxDocument.Controls.Add(Me.Label25)
        Me.gbxDocument.Controls.Add(Me.pnlSales)
        Me.gbxDocument.Controls.Add(Me.pnlWarehouse)
        Me.gbxDocument.Controls.Add(Me.Label14)
        Me.gbxDocument.Location = New System.Drawing.Point(12, 44)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(773, 148)
        Me.gbxDocument.TabIndex = 0
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document"
        '
        'chbSelectVan
        '
        Me.chbSelectVan.AutoSize = True
        Me.chbSelectVan.ForeColor = System.Drawing.Color.Red
        Me.chbSelectVan.Location = New System.Drawing.Point(485, 69)
        Me.chbSelectVan.Name = "chbSelectVan"
        Me.chbSelectVan.Size = New System.Drawing.Size(101, 17)
        Me.chbSelectVan.TabIndex = 70
        Me.chbSelectVan.Text = "Select Van Only"
        Me.chbSelectVan.UseVisualStyleBackColor = True
        '
        'lblExportStatus
        '
        Me.lblExportStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExportStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExportStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblExportStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblExportStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Location = New System.Drawing.Point(636, 36)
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
        Me.Label5.Location = New System.Drawing.Point(5, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtRefDocDate
        '
        Me.dtRefDocDate.CustomFormat = "dd MMM yyyy"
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
        Me.txtRefDocNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRefDocNo.Location = New System.Drawing.Point(373, 3)
        Me.txtRefDocNo.MaxLength = 15
        Me.txtRefDocNo.Name = "txtRefDocNo"
        Me.txtRefDocNo.Size = New System.Drawing.Size(100, 21)
        Me.txtRefDocNo.TabIndex = 0
        Me.txtRefDocNo.Text = "txtRefDocNo"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 3)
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
        Me.Label1.Location = New System.Drawing.Point(521, 14)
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
        Me.lblDocStatus.Location = New System.Drawing.Point(636, 14)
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
        Me.txtNote.Location = New System.Drawing.Point(578, 99)
        Me.txtNote.MaxLength = 300
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(188, 40)
        Me.txtNote.TabIndex = 3
        '
        'btnChangeStatus
        '
        Me.btnChangeStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangeStatus.Enabled = False
        Me.btnChangeStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangeStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnChangeStatus.Location = New System.Drawing.Point(636, 62)
        Me.btnChangeStatus.Name = "btnChangeStatus"
        Me.btnChangeStatus.Size = New System.Drawing.Size(130, 28)
        Me.btnChangeStatus.TabIndex = 49
        Me.btnChangeStatus.Text = "Change Status D => N"
        Me.btnChangeStatus.UseVisualStyleBackColor = True
        Me.btnChangeStatus.Visible = False
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(515, 99)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(57, 17)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.btnLookupCustomer.TabIndex = 34
        Me.btnLookupCustomer.TabStop = False
        '
        'txtCustNo
        '
        Me.txtCustNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCustNo.Location = New System.Drawing.Point(100, 26)
        Me.txtCustNo.MaxLength = 10
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.ReadOnly = True
        Me.txtCustNo.Size = New System.Drawing.Size(100, 21)
        Me.txtCustNo.TabIndex = 33
        Me.txtCustNo.Text = "txtCustNo"
        '
        'lblCustName
        '
        Me.lblCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCustName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustName.ForeColor = System.Drawing.Color.Black
        Me.lblCustName.Location = New System.Drawing.Point(226, 27)
        Me.lblCustName.Name = "lblCustName"
        Me.lblCustName.Size = New System.Drawing.Size(247, 19)
        Me.lblCustName.TabIndex = 32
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
        Me.Label3.Location = New System.Drawing.Point(4, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Customer :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSalesNo.Location = New System.Drawing.Point(100, 3)
        Me.txtSalesNo.MaxLength = 10
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.ReadOnly = True
        Me.txtSalesNo.Size = New System.Drawing.Size(100, 21)
        Me.txtSalesNo.TabIndex = 0
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'lblSalesDesc
        '
        Me.lblSalesDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSalesDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesDesc.Location = New System.Drawing.Point(226, 3)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(247, 20)
        Me.lblSalesDesc.TabIndex = 28
        Me.lblSalesDesc.Text = "lblSalesDesc"
        Me.lblSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(13, 4)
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
        Me.labelWH.Location = New System.Drawing.Point(13, 4)
        Me.labelWH.Name = "labelWH"
        Me.labelWH.Size = New System.Drawing.Size(81, 16)
        Me.labelWH.TabIndex = 43
        Me.labelWH.Text = "Warehouse :"
        Me.labelWH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWarehouse
        '
        Me.txtWarehouse.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtWarehouse.Location = New System.Drawing.Point(100, 3)
        Me.txtWarehouse.Name = "txtWarehouse"
        Me.txtWarehouse.ReadOnly = True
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
        Me.lblWarehouse.Location = New System.Drawing.Point(226, 3)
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
        Me.Label14.Location = New System.Drawing.Point(521, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(109, 16)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "Export Status :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.DetailGrid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DetailGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DetailGrid.Location = New System.Drawing.Point(12, 289)
        Me.DetailGrid.Name = "DetailGrid"
        Me.DetailGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.DetailGrid.Size = New System.Drawing.Size(966, 104)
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
        Me.lblLastModified.Location = New System.Drawing.Point(12, 398)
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
        Me.Panel1.Location = New System.Drawing.Point(132, 479)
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
        Me.Label30.Location = New System.Drawing.Point(31, 75)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(136, 18)
        Me.Label30.TabIndex = 77
        Me.Label30.Text = "Total Including VAT :"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSubTotal.ForeColor = System.Drawing.Color.Black
        Me.lblSubTotal.Location = New System.Drawing.Point(176, 2)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(100, 18)
        Me.lblSubTotal.TabIndex = 69
        Me.lblSubTotal.Text = "0,000,000.00"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(48, 2)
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
        Me.lblNetTotal.Location = New System.Drawing.Point(176, 75)
        Me.lblNetTotal.Name = "lblNetTotal"
        Me.lblNetTotal.Size = New System.Drawing.Size(100, 18)
        Me.lblNetTotal.TabIndex = 71
        Me.lblNetTotal.Text = "0,000,000.00"
        Me.lblNetTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.lblTotalBillDiscount)
        Me.Panel2.Controls.Add(Me.lblBeforeVatTotal)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.lblVatTotal)
        Me.Panel2.Controls.Add(Me.lblSubTotal)
        Me.Panel2.Controls.Add(Me.lblNetTotal)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Location = New System.Drawing.Point(680, 399)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(298, 110)
        Me.Panel2.TabIndex = 58
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(46, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 18)
        Me.Label7.TabIndex = 83
        Me.Label7.Text = "Total Discount :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label37.Location = New System.Drawing.Point(38, 38)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(129, 18)
        Me.Label37.TabIndex = 85
        Me.Label37.Text = "Total Before VAT :"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalBillDiscount
        '
        Me.lblTotalBillDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblTotalBillDiscount.ForeColor = System.Drawing.Color.Black
        Me.lblTotalBillDiscount.Location = New System.Drawing.Point(180, 20)
        Me.lblTotalBillDiscount.Name = "lblTotalBillDiscount"
        Me.lblTotalBillDiscount.Size = New System.Drawing.Size(96, 18)
        Me.lblTotalBillDiscount.TabIndex = 82
        Me.lblTotalBillDiscount.Text = "0,000.00"
        Me.lblTotalBillDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBeforeVatTotal
        '
        Me.lblBeforeVatTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBeforeVatTotal.ForeColor = System.Drawing.Color.Black
        Me.lblBeforeVatTotal.Location = New System.Drawing.Point(180, 38)
        Me.lblBeforeVatTotal.Name = "lblBeforeVatTotal"
        Me.lblBeforeVatTotal.Size = New System.Drawing.Size(96, 18)
        Me.lblBeforeVatTotal.TabIndex = 84
        Me.lblBeforeVatTotal.Text = "0,000,000.00"
        Me.lblBeforeVatTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label29.Location = New System.Drawing.Point(38, 57)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(129, 18)
        Me.Label29.TabIndex = 83
        Me.Label29.Text = "VAT :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVatTotal
        '
        Me.lblVatTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblVatTotal.ForeColor = System.Drawing.Color.Black
        Me.lblVatTotal.Location = New System.Drawing.Point(180, 57)
        Me.lblVatTotal.Name = "lblVatTotal"
        Me.lblVatTotal.Size = New System.Drawing.Size(96, 18)
        Me.lblVatTotal.TabIndex = 82
        Me.lblVatTotal.Text = "0,000.00"
        Me.lblVatTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbProduct
        '
        Me.gbProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbProduct.Controls.Add(Me.txtInvoiceNo)
        Me.gbProduct.Controls.Add(Me.lblReturnPrice)
        Me.gbProduct.Controls.Add(Me.txtPrice)
        Me.gbProduct.Controls.Add(Me.Label8)
        Me.gbProduct.Controls.Add(Me.cboReturnType)
        Me.gbProduct.Controls.Add(Me.btnAddItem)
        Me.gbProduct.Controls.Add(Me.btnLookupItem)
        Me.gbProduct.Controls.Add(Me.chbIsFree)
        Me.gbProduct.Controls.Add(Me.btnLookupInvoiceNo)
        Me.gbProduct.Controls.Add(Me.Label33)
        Me.gbProduct.Controls.Add(Me.lblSeq)
        Me.gbProduct.Controls.Add(Me.txtItemCode)
        Me.gbProduct.Controls.Add(Me.lbItemDesc)
        Me.gbProduct.Controls.Add(Me.txtQty)
        Me.gbProduct.Controls.Add(Me.ComboUnit)
        Me.gbProduct.Controls.Add(Me.Label15)
        Me.gbProduct.Controls.Add(Me.Label6)
        Me.gbProduct.Controls.Add(Me.Label12)
        Me.gbProduct.Controls.Add(Me.Label10)
        Me.gbProduct.Controls.Add(Me.Label9)
        Me.gbProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProduct.Location = New System.Drawing.Point(12, 198)
        Me.gbProduct.Name = "gbProduct"
        Me.gbProduct.Size = New System.Drawing.Size(966, 85)
        Me.gbProduct.TabIndex = 59
        Me.gbProduct.TabStop = False
        Me.gbProduct.Text = "Product Information"
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInvoiceNo.Location = New System.Drawing.Point(724, 30)
        Me.txtInvoiceNo.MaxLength = 20
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(120, 21)
        Me.txtInvoiceNo.TabIndex = 81
        Me.txtInvoiceNo.Text = "txtInvoiceNo"
        '
        'lblReturnPrice
        '
        Me.lblReturnPrice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReturnPrice.Enabled = False
        Me.lblReturnPrice.Location = New System.Drawing.Point(645, 58)
        Me.lblReturnPrice.Name = "lblReturnPrice"
        Me.lblReturnPrice.Size = New System.Drawing.Size(75, 21)
        Me.lblReturnPrice.TabIndex = 55
        Me.lblReturnPrice.Text = "ReturnPrice"
        Me.lblReturnPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblReturnPrice.Visible = False
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(645, 30)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(75, 21)
        Me.txtPrice.TabIndex = 54
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(443, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "Type"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboReturnType
        '
        Me.cboReturnType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboReturnType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReturnType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboReturnType.FormattingEnabled = True
        Me.cboReturnType.Location = New System.Drawing.Point(503, 58)
        Me.cboReturnType.Name = "cboReturnType"
        Me.cboReturnType.Size = New System.Drawing.Size(136, 21)
        Me.cboReturnType.TabIndex = 52
        '
        'btnAddItem
        '
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Location = New System.Drawing.Point(856, 30)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(100, 30)
        Me.btnAddItem.TabIndex = 47
        Me.btnAddItem.Text = "Add Item"
        '
        'btnLookupItem
        '
        Me.btnLookupItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupItem.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupItem.Location = New System.Drawing.Point(137, 29)
        Me.btnLookupItem.Name = "btnLookupItem"
        Me.btnLookupItem.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupItem.TabIndex = 46
        Me.btnLookupItem.TabStop = False
        '
        'chbIsFree
        '
        Me.chbIsFree.Location = New System.Drawing.Point(432, 32)
        Me.chbIsFree.Name = "chbIsFree"
        Me.chbIsFree.Size = New System.Drawing.Size(65, 17)
        Me.chbIsFree.TabIndex = 45
        Me.chbIsFree.Text = "Free"
        Me.chbIsFree.UseVisualStyleBackColor = True
        '
        'btnLookupInvoiceNo
        '
        Me.btnLookupInvoiceNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupInvoiceNo.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupInvoiceNo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLookupInvoiceNo.Location = New System.Drawing.Point(724, 54)
        Me.btnLookupInvoiceNo.Name = "btnLookupInvoiceNo"
        Me.btnLookupInvoiceNo.Size = New System.Drawing.Size(120, 26)
        Me.btnLookupInvoiceNo.TabIndex = 43
        Me.btnLookupInvoiceNo.TabStop = False
        Me.btnLookupInvoiceNo.Text = "   Browse Invoice"
        Me.btnLookupInvoiceNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLookupInvoiceNo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(742, 14)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(75, 13)
        Me.Label33.TabIndex = 36
        Me.Label33.Text = "Invoice No."
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSeq
        '
        Me.lblSeq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeq.Location = New System.Drawing.Point(6, 30)
        Me.lblSeq.Name = "lblSeq"
        Me.lblSeq.Size = New System.Drawing.Size(26, 20)
        Me.lblSeq.TabIndex = 0
        Me.lblSeq.Text = "lblSeq"
        Me.lblSeq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtItemCode.Location = New System.Drawing.Point(35, 30)
        Me.txtItemCode.MaxLength = 16
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(100, 21)
        Me.txtItemCode.TabIndex = 0
        Me.txtItemCode.Text = "txtItemCode"
        '
        'lbItemDesc
        '
        Me.lbItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbItemDesc.Location = New System.Drawing.Point(161, 30)
        Me.lbItemDesc.Name = "lbItemDesc"
        Me.lbItemDesc.Size = New System.Drawing.Size(265, 20)
        Me.lbItemDesc.TabIndex = 5
        Me.lbItemDesc.Text = "lbItemDesc"
        Me.lbItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtQty.Location = New System.Drawing.Point(503, 30)
        Me.txtQty.MaxLength = 4
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(50, 21)
        Me.txtQty.TabIndex = 1
        Me.txtQty.Text = "0000.00"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ComboUnit
        '
        Me.ComboUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ComboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(559, 30)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(80, 21)
        Me.ComboUnit.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(645, 14)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Price"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(558, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Unit"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(495, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Return"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(165, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Description"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(39, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Item Code"
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.Location = New System.Drawing.Point(98, 424)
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
        Me.btnEditItem.Location = New System.Drawing.Point(12, 424)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(80, 30)
        Me.btnEditItem.TabIndex = 60
        Me.btnEditItem.TabStop = False
        Me.btnEditItem.Text = "Edit Item"
        '
        'Button_OB_View
        '
        Me.Button_OB_View.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OB_View.BackColor = System.Drawing.Color.Green
        Me.Button_OB_View.Enabled = False
        Me.Button_OB_View.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button_OB_View.ForeColor = System.Drawing.Color.White
        Me.Button_OB_View.Location = New System.Drawing.Point(791, 50)
        Me.Button_OB_View.Name = "Button_OB_View"
        Me.Button_OB_View.Size = New System.Drawing.Size(187, 40)
        Me.Button_OB_View.TabIndex = 62
        Me.Button_OB_View.Text = "Referent Document View"
        Me.Button_OB_View.UseVisualStyleBackColor = False
        Me.Button_OB_View.Visible = False
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(318, 12)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 63
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'btnApplyDisc
        '
        Me.btnApplyDisc.Location = New System.Drawing.Point(211, 17)
        Me.btnApplyDisc.Name = "btnApplyDisc"
        Me.btnApplyDisc.Size = New System.Drawing.Size(60, 23)
        Me.btnApplyDisc.TabIndex = 81
        Me.btnApplyDisc.Text = "Apply"
        Me.btnApplyDisc.UseVisualStyleBackColor = True
        '
        'pnlManualDiscountH
        '
        Me.pnlManualDiscountH.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlManualDiscountH.Controls.Add(Me.lblManualDiscount)
        Me.pnlManualDiscountH.Controls.Add(Me.btnApplyDisc)
        Me.pnlManualDiscountH.Controls.Add(Me.Label38)
        Me.pnlManualDiscountH.Controls.Add(Me.Label42)
        Me.pnlManualDiscountH.Controls.Add(Me.txtDiscBahtH)
        Me.pnlManualDiscountH.Controls.Add(Me.Label43)
        Me.pnlManualDiscountH.Controls.Add(Me.txtDiscPerH)
        Me.pnlManualDiscountH.Controls.Add(Me.Label44)
        Me.pnlManualDiscountH.Location = New System.Drawing.Point(433, 399)
        Me.pnlManualDiscountH.Name = "pnlManualDiscountH"
        Me.pnlManualDiscountH.Size = New System.Drawing.Size(275, 74)
        Me.pnlManualDiscountH.TabIndex = 80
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
        'pnlCN
        '
        Me.pnlCN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlCN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCN.Controls.Add(Me.rdoReturnItem)
        Me.pnlCN.Controls.Add(Me.rdoReturnAll)
        Me.pnlCN.Location = New System.Drawing.Point(424, 12)
        Me.pnlCN.Name = "pnlCN"
        Me.pnlCN.Size = New System.Drawing.Size(352, 31)
        Me.pnlCN.TabIndex = 54
        '
        'rdoReturnItem
        '
        Me.rdoReturnItem.AutoSize = True
        Me.rdoReturnItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoReturnItem.ForeColor = System.Drawing.Color.Red
        Me.rdoReturnItem.Location = New System.Drawing.Point(185, 5)
        Me.rdoReturnItem.Name = "rdoReturnItem"
        Me.rdoReturnItem.Size = New System.Drawing.Size(147, 18)
        Me.rdoReturnItem.TabIndex = 53
        Me.rdoReturnItem.Text = "Credit Note by Item"
        Me.rdoReturnItem.UseVisualStyleBackColor = True
        '
        'rdoReturnAll
        '
        Me.rdoReturnAll.AutoSize = True
        Me.rdoReturnAll.Checked = True
        Me.rdoReturnAll.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoReturnAll.ForeColor = System.Drawing.Color.Red
        Me.rdoReturnAll.Location = New System.Drawing.Point(3, 5)
        Me.rdoReturnAll.Name = "rdoReturnAll"
        Me.rdoReturnAll.Size = New System.Drawing.Size(162, 18)
        Me.rdoReturnAll.TabIndex = 52
        Me.rdoReturnAll.TabStop = True
        Me.rdoReturnAll.Text = "Credit Note by Invoice"
        Me.rdoReturnAll.UseVisualStyleBackColor = True
        '
        'chbTemporaryBill
        '
        Me.chbTemporaryBill.AutoSize = True
        Me.chbTemporaryBill.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chbTemporaryBill.Enabled = False
        Me.chbTemporaryBill.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbTemporaryBill.Location = New System.Drawing.Point(791, 17)
        Me.chbTemporaryBill.Name = "chbTemporaryBill"
        Me.chbTemporaryBill.Size = New System.Drawing.Size(141, 20)
        Me.chbTemporaryBill.TabIndex = 81
        Me.chbTemporaryBill.Text = "for Temporary Bill"
        Me.chbTemporaryBill.UseVisualStyleBackColor = False
        '
        'frmCreateFromCN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(990, 511)
        Me.Controls.Add(Me.chbTemporaryBill)
        Me.Controls.Add(Me.pnlCN)
        Me.Controls.Add(Me.pnlManualDiscountH)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.Button_OB_View)
        Me.Controls.Add(Me.btnDeleteItem)
        Me.Controls.Add(Me.btnEditItem)
        Me.Controls.Add(Me.gbProduct)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblLastModified)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateFromCN"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maintain Credit Note"
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlRef.PerformLayout()
        Me.pnlSales.ResumeLayout(False)
        Me.pnlSales.PerformLayout()
        Me.pnlWarehouse.ResumeLayout(False)
        Me.pnlWarehouse.PerformLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.gbProduct.ResumeLayout(False)
        Me.gbProduct.PerformLayout()
        Me.pnlManualDiscountH.ResumeLayout(False)
        Me.pnlManualDiscountH.PerformLayout()
        Me.pnlCN.ResumeLayout(False)
        Me.pnlCN.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
