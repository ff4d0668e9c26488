<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdjustStock
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.gbStockStatus = New System.Windows.Forms.GroupBox
        Me.lblUpdateStk = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnUpdateStk = New System.Windows.Forms.Button
        Me.btnApproved = New System.Windows.Forms.Button
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbxDocument = New System.Windows.Forms.GroupBox
        Me.pnlReturnType = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.chbDamageAllProduct = New System.Windows.Forms.CheckBox
        Me.rdoReturnDamage = New System.Windows.Forms.RadioButton
        Me.rdoReturnNormal = New System.Windows.Forms.RadioButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblExportStatus = New System.Windows.Forms.Label
        Me.pnlSales = New System.Windows.Forms.Panel
        Me.btnLookupSales = New System.Windows.Forms.Button
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.lblSalesDesc = New System.Windows.Forms.Label
        Me.lblVanDesc = New System.Windows.Forms.Label
        Me.lblVanNo = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.pnlNote = New System.Windows.Forms.Panel
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlRef = New System.Windows.Forms.Panel
        Me.lblDocNo = New System.Windows.Forms.Label
        Me.dtRefDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtRefDocNo = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.dtDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDocStatus = New System.Windows.Forms.Label
        Me.gbProduct = New System.Windows.Forms.GroupBox
        Me.lblSeq = New System.Windows.Forms.Label
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.btnLookupItem = New System.Windows.Forms.Button
        Me.lblItemDesc = New System.Windows.Forms.Label
        Me.lblCurrentStock = New System.Windows.Forms.Label
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.ComboUnit = New System.Windows.Forms.ComboBox
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dgDetail = New System.Windows.Forms.DataGridView
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCurrentStock = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAdjust = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitFactor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnDeleteItem = New System.Windows.Forms.Button
        Me.btnEditItem = New System.Windows.Forms.Button
        Me.lblLastModified = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.gbStockStatus.SuspendLayout()
        Me.gbxDocument.SuspendLayout()
        Me.pnlReturnType.SuspendLayout()
        Me.pnlSales.SuspendLayout()
        Me.pnlNote.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.gbProduct.SuspendLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbStockStatus
        '
        Me.gbStockStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbStockStatus.Controls.Add(Me.lblUpdateStk)
        Me.gbStockStatus.Controls.Add(Me.Label14)
        Me.gbStockStatus.Controls.Add(Me.btnUpdateStk)
        Me.gbStockStatus.Location = New System.Drawing.Point(474, 7)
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
        Me.btnUpdateStk.TabIndex = 0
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
        Me.btnApproved.TabIndex = 43
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(350, 30)
        Me.XpCaption1.TabIndex = 41
        Me.XpCaption1.Text = "  Adjust Stock"
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDocument.Controls.Add(Me.pnlReturnType)
        Me.gbxDocument.Controls.Add(Me.Label16)
        Me.gbxDocument.Controls.Add(Me.lblExportStatus)
        Me.gbxDocument.Controls.Add(Me.pnlSales)
        Me.gbxDocument.Controls.Add(Me.pnlNote)
        Me.gbxDocument.Controls.Add(Me.pnlRef)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Location = New System.Drawing.Point(12, 57)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(820, 147)
        Me.gbxDocument.TabIndex = 45
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document Information"
        '
        'pnlReturnType
        '
        Me.pnlReturnType.Controls.Add(Me.Label7)
        Me.pnlReturnType.Controls.Add(Me.chbDamageAllProduct)
        Me.pnlReturnType.Controls.Add(Me.rdoReturnDamage)
        Me.pnlReturnType.Controls.Add(Me.rdoReturnNormal)
        Me.pnlReturnType.Location = New System.Drawing.Point(6, 117)
        Me.pnlReturnType.Name = "pnlReturnType"
        Me.pnlReturnType.Size = New System.Drawing.Size(563, 26)
        Me.pnlReturnType.TabIndex = 61
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(3, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(125, 17)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Stock Adjust Type :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chbDamageAllProduct
        '
        Me.chbDamageAllProduct.AutoSize = True
        Me.chbDamageAllProduct.ForeColor = System.Drawing.Color.Red
        Me.chbDamageAllProduct.Location = New System.Drawing.Point(344, 5)
        Me.chbDamageAllProduct.Name = "chbDamageAllProduct"
        Me.chbDamageAllProduct.Size = New System.Drawing.Size(207, 17)
        Me.chbDamageAllProduct.TabIndex = 3
        Me.chbDamageAllProduct.Text = "Add all damaged goods automatically."
        Me.chbDamageAllProduct.UseVisualStyleBackColor = True
        Me.chbDamageAllProduct.Visible = False
        '
        'rdoReturnDamage
        '
        Me.rdoReturnDamage.AutoSize = True
        Me.rdoReturnDamage.Location = New System.Drawing.Point(240, 5)
        Me.rdoReturnDamage.Name = "rdoReturnDamage"
        Me.rdoReturnDamage.Size = New System.Drawing.Size(103, 17)
        Me.rdoReturnDamage.TabIndex = 1
        Me.rdoReturnDamage.Text = "Damaged Goods"
        Me.rdoReturnDamage.UseVisualStyleBackColor = True
        '
        'rdoReturnNormal
        '
        Me.rdoReturnNormal.AutoSize = True
        Me.rdoReturnNormal.Checked = True
        Me.rdoReturnNormal.Location = New System.Drawing.Point(135, 5)
        Me.rdoReturnNormal.Name = "rdoReturnNormal"
        Me.rdoReturnNormal.Size = New System.Drawing.Size(91, 17)
        Me.rdoReturnNormal.TabIndex = 0
        Me.rdoReturnNormal.TabStop = True
        Me.rdoReturnNormal.Text = "Normal Goods"
        Me.rdoReturnNormal.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Enabled = False
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(547, 44)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 16)
        Me.Label16.TabIndex = 59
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
        Me.lblExportStatus.Location = New System.Drawing.Point(664, 42)
        Me.lblExportStatus.Name = "lblExportStatus"
        Me.lblExportStatus.Size = New System.Drawing.Size(150, 20)
        Me.lblExportStatus.TabIndex = 60
        Me.lblExportStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExportStatus.Visible = False
        '
        'pnlSales
        '
        Me.pnlSales.Controls.Add(Me.btnLookupSales)
        Me.pnlSales.Controls.Add(Me.txtSalesNo)
        Me.pnlSales.Controls.Add(Me.lblSalesDesc)
        Me.pnlSales.Controls.Add(Me.lblVanDesc)
        Me.pnlSales.Controls.Add(Me.lblVanNo)
        Me.pnlSales.Controls.Add(Me.Label3)
        Me.pnlSales.Controls.Add(Me.Label8)
        Me.pnlSales.Location = New System.Drawing.Point(6, 66)
        Me.pnlSales.Name = "pnlSales"
        Me.pnlSales.Size = New System.Drawing.Size(515, 50)
        Me.pnlSales.TabIndex = 58
        '
        'btnLookupSales
        '
        Me.btnLookupSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupSales.Location = New System.Drawing.Point(214, 2)
        Me.btnLookupSales.Name = "btnLookupSales"
        Me.btnLookupSales.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSales.TabIndex = 27
        Me.btnLookupSales.TabStop = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(110, 3)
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
        Me.lblSalesDesc.Location = New System.Drawing.Point(240, 3)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(213, 20)
        Me.lblSalesDesc.TabIndex = 28
        Me.lblSalesDesc.Text = "lblSalesDesc"
        Me.lblSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVanDesc
        '
        Me.lblVanDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVanDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblVanDesc.ForeColor = System.Drawing.Color.Black
        Me.lblVanDesc.Location = New System.Drawing.Point(214, 26)
        Me.lblVanDesc.Name = "lblVanDesc"
        Me.lblVanDesc.Size = New System.Drawing.Size(239, 20)
        Me.lblVanDesc.TabIndex = 37
        Me.lblVanDesc.Text = "lblVanDesc"
        Me.lblVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVanNo
        '
        Me.lblVanNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblVanNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVanNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblVanNo.Location = New System.Drawing.Point(110, 26)
        Me.lblVanNo.Name = "lblVanNo"
        Me.lblVanNo.Size = New System.Drawing.Size(100, 20)
        Me.lblVanNo.TabIndex = 30
        Me.lblVanNo.Text = "lblVanNo"
        Me.lblVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(11, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 20)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Salesman :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(7, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 20)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Warehouse / Van :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlNote
        '
        Me.pnlNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNote.Controls.Add(Me.txtNote)
        Me.pnlNote.Controls.Add(Me.Label25)
        Me.pnlNote.Location = New System.Drawing.Point(524, 66)
        Me.pnlNote.Name = "pnlNote"
        Me.pnlNote.Size = New System.Drawing.Size(290, 50)
        Me.pnlNote.TabIndex = 57
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(3, 22)
        Me.txtNote.MaxLength = 300
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(281, 24)
        Me.txtNote.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(3, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 13)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlRef
        '
        Me.pnlRef.Controls.Add(Me.lblDocNo)
        Me.pnlRef.Controls.Add(Me.dtRefDocDate)
        Me.pnlRef.Controls.Add(Me.Label11)
        Me.pnlRef.Controls.Add(Me.txtRefDocNo)
        Me.pnlRef.Controls.Add(Me.Label13)
        Me.pnlRef.Controls.Add(Me.dtDocDate)
        Me.pnlRef.Controls.Add(Me.Label5)
        Me.pnlRef.Controls.Add(Me.Label2)
        Me.pnlRef.Location = New System.Drawing.Point(6, 16)
        Me.pnlRef.Name = "pnlRef"
        Me.pnlRef.Size = New System.Drawing.Size(535, 49)
        Me.pnlRef.TabIndex = 0
        '
        'lblDocNo
        '
        Me.lblDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocNo.ForeColor = System.Drawing.Color.Black
        Me.lblDocNo.Location = New System.Drawing.Point(110, 3)
        Me.lblDocNo.Name = "lblDocNo"
        Me.lblDocNo.Size = New System.Drawing.Size(130, 20)
        Me.lblDocNo.TabIndex = 27
        Me.lblDocNo.Text = "lblDocNo"
        Me.lblDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtRefDocDate
        '
        Me.dtRefDocDate.CustomFormat = "dd MMMM yyyy"
        Me.dtRefDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtRefDocDate.Location = New System.Drawing.Point(384, 25)
        Me.dtRefDocDate.Name = "dtRefDocDate"
        Me.dtRefDocDate.Size = New System.Drawing.Size(130, 21)
        Me.dtRefDocDate.TabIndex = 47
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(245, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 20)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Referent Document Date :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRefDocNo
        '
        Me.txtRefDocNo.Location = New System.Drawing.Point(384, 3)
        Me.txtRefDocNo.MaxLength = 15
        Me.txtRefDocNo.Name = "txtRefDocNo"
        Me.txtRefDocNo.Size = New System.Drawing.Size(130, 21)
        Me.txtRefDocNo.TabIndex = 0
        Me.txtRefDocNo.Text = "txtRefNo"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(251, 2)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(129, 20)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Referent Document No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtDocDate
        '
        Me.dtDocDate.CustomFormat = "dd MMMM yyyy"
        Me.dtDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDocDate.Location = New System.Drawing.Point(110, 26)
        Me.dtDocDate.Name = "dtDocDate"
        Me.dtDocDate.Size = New System.Drawing.Size(130, 21)
        Me.dtDocDate.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(13, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 20)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Document No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(562, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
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
        Me.lblDocStatus.Location = New System.Drawing.Point(664, 19)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(150, 20)
        Me.lblDocStatus.TabIndex = 48
        Me.lblDocStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbProduct
        '
        Me.gbProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbProduct.Controls.Add(Me.lblSeq)
        Me.gbProduct.Controls.Add(Me.txtItemCode)
        Me.gbProduct.Controls.Add(Me.btnLookupItem)
        Me.gbProduct.Controls.Add(Me.lblItemDesc)
        Me.gbProduct.Controls.Add(Me.lblCurrentStock)
        Me.gbProduct.Controls.Add(Me.txtQty)
        Me.gbProduct.Controls.Add(Me.ComboUnit)
        Me.gbProduct.Controls.Add(Me.btnAddItem)
        Me.gbProduct.Controls.Add(Me.Label4)
        Me.gbProduct.Controls.Add(Me.Label12)
        Me.gbProduct.Controls.Add(Me.Label6)
        Me.gbProduct.Controls.Add(Me.Label10)
        Me.gbProduct.Controls.Add(Me.Label9)
        Me.gbProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProduct.Location = New System.Drawing.Point(12, 206)
        Me.gbProduct.Name = "gbProduct"
        Me.gbProduct.Size = New System.Drawing.Size(820, 67)
        Me.gbProduct.TabIndex = 46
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
        Me.txtItemCode.MaxLength = 20
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(150, 21)
        Me.txtItemCode.TabIndex = 0
        Me.txtItemCode.Text = "txtItemCode"
        '
        'btnLookupItem
        '
        Me.btnLookupItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupItem.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupItem.Location = New System.Drawing.Point(187, 31)
        Me.btnLookupItem.Name = "btnLookupItem"
        Me.btnLookupItem.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupItem.TabIndex = 3
        Me.btnLookupItem.TabStop = False
        '
        'lblItemDesc
        '
        Me.lblItemDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblItemDesc.Location = New System.Drawing.Point(211, 32)
        Me.lblItemDesc.Name = "lblItemDesc"
        Me.lblItemDesc.Size = New System.Drawing.Size(181, 20)
        Me.lblItemDesc.TabIndex = 5
        Me.lblItemDesc.Text = "lblItemDesc"
        Me.lblItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrentStock
        '
        Me.lblCurrentStock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentStock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrentStock.Location = New System.Drawing.Point(398, 32)
        Me.lblCurrentStock.Name = "lblCurrentStock"
        Me.lblCurrentStock.Size = New System.Drawing.Size(120, 20)
        Me.lblCurrentStock.TabIndex = 7
        Me.lblCurrentStock.Text = "lblCurrentStock"
        Me.lblCurrentStock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQty
        '
        Me.txtQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQty.BackColor = System.Drawing.Color.Pink
        Me.txtQty.Location = New System.Drawing.Point(524, 32)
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
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(575, 32)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(83, 21)
        Me.ComboUnit.TabIndex = 2
        '
        'btnAddItem
        '
        Me.btnAddItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Location = New System.Drawing.Point(694, 26)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(120, 30)
        Me.btnAddItem.TabIndex = 3
        Me.btnAddItem.Text = "Add Item"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(575, 16)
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
        Me.Label12.Location = New System.Drawing.Point(517, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Quantity"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(401, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Current Quantity"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(213, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Description"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(38, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Item Code"
        '
        'dgDetail
        '
        Me.dgDetail.AllowUserToAddRows = False
        Me.dgDetail.AllowUserToDeleteRows = False
        Me.dgDetail.AllowUserToResizeRows = False
        Me.dgDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSeq, Me.ColItemCode, Me.ColItemDesc, Me.ColCurrentStock, Me.ColAdjust, Me.ColQty, Me.ColUnitCode, Me.ColUnitFactor, Me.ColUnitName, Me.ColPrice})
        Me.dgDetail.Location = New System.Drawing.Point(11, 268)
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.ReadOnly = True
        Me.dgDetail.RowHeadersVisible = False
        Me.dgDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetail.ShowCellErrors = False
        Me.dgDetail.ShowCellToolTips = False
        Me.dgDetail.ShowEditingIcon = False
        Me.dgDetail.ShowRowErrors = False
        Me.dgDetail.Size = New System.Drawing.Size(820, 148)
        Me.dgDetail.TabIndex = 47
        '
        'ColSeq
        '
        Me.ColSeq.DataPropertyName = "Seq"
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Width = 30
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "Item Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        Me.ColItemCode.Width = 150
        '
        'ColItemDesc
        '
        Me.ColItemDesc.DataPropertyName = "ItemDesc"
        Me.ColItemDesc.HeaderText = "Item Name"
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 280
        '
        'ColCurrentStock
        '
        Me.ColCurrentStock.DataPropertyName = "CurrentStock"
        Me.ColCurrentStock.HeaderText = "Current Quantity"
        Me.ColCurrentStock.Name = "ColCurrentStock"
        Me.ColCurrentStock.ReadOnly = True
        Me.ColCurrentStock.Width = 150
        '
        'ColAdjust
        '
        Me.ColAdjust.DataPropertyName = "Adjust"
        Me.ColAdjust.HeaderText = "Adjust"
        Me.ColAdjust.Name = "ColAdjust"
        Me.ColAdjust.ReadOnly = True
        '
        'ColQty
        '
        Me.ColQty.DataPropertyName = "Qty"
        Me.ColQty.HeaderText = "Qty"
        Me.ColQty.Name = "ColQty"
        Me.ColQty.ReadOnly = True
        Me.ColQty.Visible = False
        '
        'ColUnitCode
        '
        Me.ColUnitCode.DataPropertyName = "UnitCode"
        Me.ColUnitCode.HeaderText = "UnitCode"
        Me.ColUnitCode.Name = "ColUnitCode"
        Me.ColUnitCode.ReadOnly = True
        Me.ColUnitCode.Visible = False
        '
        'ColUnitFactor
        '
        Me.ColUnitFactor.DataPropertyName = "UnitFactor"
        Me.ColUnitFactor.HeaderText = "UnitFactor"
        Me.ColUnitFactor.Name = "ColUnitFactor"
        Me.ColUnitFactor.ReadOnly = True
        Me.ColUnitFactor.Visible = False
        '
        'ColUnitName
        '
        Me.ColUnitName.DataPropertyName = "UnitName"
        Me.ColUnitName.HeaderText = "UnitName"
        Me.ColUnitName.Name = "ColUnitName"
        Me.ColUnitName.ReadOnly = True
        Me.ColUnitName.Visible = False
        '
        'ColPrice
        '
        Me.ColPrice.DataPropertyName = "Price"
        Me.ColPrice.HeaderText = "Price"
        Me.ColPrice.Name = "ColPrice"
        Me.ColPrice.ReadOnly = True
        Me.ColPrice.Visible = False
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.Location = New System.Drawing.Point(98, 429)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(80, 30)
        Me.btnDeleteItem.TabIndex = 49
        Me.btnDeleteItem.TabStop = False
        Me.btnDeleteItem.Text = "Delete Item"
        '
        'btnEditItem
        '
        Me.btnEditItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditItem.Location = New System.Drawing.Point(12, 429)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(80, 30)
        Me.btnEditItem.TabIndex = 48
        Me.btnEditItem.TabStop = False
        Me.btnEditItem.Text = "Edit Item"
        '
        'lblLastModified
        '
        Me.lblLastModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLastModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastModified.Enabled = False
        Me.lblLastModified.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLastModified.ForeColor = System.Drawing.Color.Green
        Me.lblLastModified.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastModified.Location = New System.Drawing.Point(682, 433)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.Size = New System.Drawing.Size(150, 23)
        Me.lblLastModified.TabIndex = 56
        Me.lblLastModified.Text = "last_modified"
        Me.lblLastModified.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastModified.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'frmAdjustStock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 471)
        Me.Controls.Add(Me.dgDetail)
        Me.Controls.Add(Me.lblLastModified)
        Me.Controls.Add(Me.btnDeleteItem)
        Me.Controls.Add(Me.btnEditItem)
        Me.Controls.Add(Me.gbProduct)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.gbStockStatus)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdjustStock"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Adjust Stock"
        Me.gbStockStatus.ResumeLayout(False)
        Me.gbStockStatus.PerformLayout()
        Me.gbxDocument.ResumeLayout(False)
        Me.pnlReturnType.ResumeLayout(False)
        Me.pnlReturnType.PerformLayout()
        Me.pnlSales.ResumeLayout(False)
        Me.pnlSales.PerformLayout()
        Me.pnlNote.ResumeLayout(False)
        Me.pnlNote.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlRef.PerformLayout()
        Me.gbProduct.ResumeLayout(False)
        Me.gbProduct.PerformLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbStockStatus As System.Windows.Forms.GroupBox
    Friend WithEvents lblUpdateStk As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnUpdateStk As System.Windows.Forms.Button
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbxDocument As System.Windows.Forms.GroupBox
    Friend WithEvents pnlRef As System.Windows.Forms.Panel
    Friend WithEvents lblDocNo As System.Windows.Forms.Label
    Friend WithEvents dtRefDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtRefDocNo As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDocStatus As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblVanDesc As System.Windows.Forms.Label
    Friend WithEvents gbProduct As System.Windows.Forms.GroupBox
    Friend WithEvents lblSeq As System.Windows.Forms.Label
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupItem As System.Windows.Forms.Button
    Friend WithEvents lblItemDesc As System.Windows.Forms.Label
    Friend WithEvents lblCurrentStock As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents ComboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dgDetail As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteItem As System.Windows.Forms.Button
    Friend WithEvents btnEditItem As System.Windows.Forms.Button
    Friend WithEvents lblLastModified As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnlNote As System.Windows.Forms.Panel
    Friend WithEvents pnlSales As System.Windows.Forms.Panel
    Friend WithEvents btnLookupSales As System.Windows.Forms.Button
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSalesDesc As System.Windows.Forms.Label
    Friend WithEvents lblVanNo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblExportStatus As System.Windows.Forms.Label
    Friend WithEvents pnlReturnType As System.Windows.Forms.Panel
    Friend WithEvents rdoReturnDamage As System.Windows.Forms.RadioButton
    Friend WithEvents rdoReturnNormal As System.Windows.Forms.RadioButton
    Friend WithEvents chbDamageAllProduct As System.Windows.Forms.CheckBox
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCurrentStock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAdjust As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
