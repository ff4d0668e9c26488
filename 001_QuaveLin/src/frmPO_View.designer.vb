<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPO_View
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
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbxDocument = New System.Windows.Forms.GroupBox
        Me.lbShipDate = New System.Windows.Forms.Label
        Me.pnlRef = New System.Windows.Forms.Panel
        Me.dtDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblDocNo = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDocStatus = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.pnlSales = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblWarehouse = New System.Windows.Forms.Label
        Me.txtWarehouse = New System.Windows.Forms.TextBox
        Me.pnlWarehouse = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSupplier = New System.Windows.Forms.TextBox
        Me.lblSupplierDesc = New System.Windows.Forms.Label
        Me.dgvPO = New System.Windows.Forms.DataGridView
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
        Me.gbxDocument.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.pnlSales.SuspendLayout()
        Me.pnlWarehouse.SuspendLayout()
        CType(Me.dgvPO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(367, 30)
        Me.XpCaption1.TabIndex = 4
        Me.XpCaption1.Text = "Purchase Order Document View"
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDocument.Controls.Add(Me.lbShipDate)
        Me.gbxDocument.Controls.Add(Me.pnlRef)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Controls.Add(Me.txtNote)
        Me.gbxDocument.Controls.Add(Me.Label27)
        Me.gbxDocument.Controls.Add(Me.Label25)
        Me.gbxDocument.Controls.Add(Me.pnlSales)
        Me.gbxDocument.Controls.Add(Me.pnlWarehouse)
        Me.gbxDocument.Location = New System.Drawing.Point(12, 48)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(820, 118)
        Me.gbxDocument.TabIndex = 5
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document"
        '
        'lbShipDate
        '
        Me.lbShipDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbShipDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbShipDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbShipDate.ForeColor = System.Drawing.Color.Black
        Me.lbShipDate.Location = New System.Drawing.Point(624, 38)
        Me.lbShipDate.Name = "lbShipDate"
        Me.lbShipDate.Size = New System.Drawing.Size(189, 20)
        Me.lbShipDate.TabIndex = 27
        Me.lbShipDate.Text = "lbShipDate"
        Me.lbShipDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbShipDate.Visible = False
        '
        'pnlRef
        '
        Me.pnlRef.Controls.Add(Me.dtDocDate)
        Me.pnlRef.Controls.Add(Me.Label5)
        Me.pnlRef.Controls.Add(Me.lblDocNo)
        Me.pnlRef.Controls.Add(Me.Label2)
        Me.pnlRef.Location = New System.Drawing.Point(6, 14)
        Me.pnlRef.Name = "pnlRef"
        Me.pnlRef.Size = New System.Drawing.Size(440, 28)
        Me.pnlRef.TabIndex = 0
        '
        'dtDocDate
        '
        Me.dtDocDate.CustomFormat = "dd MMM yyyy"
        Me.dtDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDocDate.Location = New System.Drawing.Point(311, 3)
        Me.dtDocDate.Name = "dtDocDate"
        Me.dtDocDate.Size = New System.Drawing.Size(126, 20)
        Me.dtDocDate.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(216, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 16)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDocNo
        '
        Me.lblDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocNo.ForeColor = System.Drawing.Color.Black
        Me.lblDocNo.Location = New System.Drawing.Point(90, 3)
        Me.lblDocNo.Name = "lblDocNo"
        Me.lblDocNo.Size = New System.Drawing.Size(120, 20)
        Me.lblDocNo.TabIndex = 27
        Me.lblDocNo.Text = "lblDocNo"
        Me.lblDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Document No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(508, 14)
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
        Me.lblDocStatus.Location = New System.Drawing.Point(624, 14)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(189, 20)
        Me.lblDocStatus.TabIndex = 48
        Me.lblDocStatus.Text = "lblDocStatus"
        Me.lblDocStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(452, 69)
        Me.txtNote.MaxLength = 300
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(361, 46)
        Me.txtNote.TabIndex = 3
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(517, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 16)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Shipped Date :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label27.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(455, 52)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(36, 13)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlSales
        '
        Me.pnlSales.Controls.Add(Me.Label7)
        Me.pnlSales.Controls.Add(Me.lblWarehouse)
        Me.pnlSales.Controls.Add(Me.txtWarehouse)
        Me.pnlSales.Location = New System.Drawing.Point(6, 65)
        Me.pnlSales.Name = "pnlSales"
        Me.pnlSales.Size = New System.Drawing.Size(440, 50)
        Me.pnlSales.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 16)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Warehouse :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWarehouse
        '
        Me.lblWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.lblWarehouse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWarehouse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblWarehouse.ForeColor = System.Drawing.Color.Black
        Me.lblWarehouse.Location = New System.Drawing.Point(216, 2)
        Me.lblWarehouse.Name = "lblWarehouse"
        Me.lblWarehouse.Size = New System.Drawing.Size(221, 20)
        Me.lblWarehouse.TabIndex = 41
        Me.lblWarehouse.Text = "lblWarehouse"
        Me.lblWarehouse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWarehouse
        '
        Me.txtWarehouse.BackColor = System.Drawing.SystemColors.Control
        Me.txtWarehouse.Location = New System.Drawing.Point(90, 3)
        Me.txtWarehouse.Name = "txtWarehouse"
        Me.txtWarehouse.ReadOnly = True
        Me.txtWarehouse.Size = New System.Drawing.Size(100, 20)
        Me.txtWarehouse.TabIndex = 0
        Me.txtWarehouse.Text = "txtWarehouse"
        '
        'pnlWarehouse
        '
        Me.pnlWarehouse.Controls.Add(Me.Label6)
        Me.pnlWarehouse.Controls.Add(Me.txtSupplier)
        Me.pnlWarehouse.Controls.Add(Me.lblSupplierDesc)
        Me.pnlWarehouse.Location = New System.Drawing.Point(6, 40)
        Me.pnlWarehouse.Name = "pnlWarehouse"
        Me.pnlWarehouse.Size = New System.Drawing.Size(440, 26)
        Me.pnlWarehouse.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 16)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Supplier :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSupplier
        '
        Me.txtSupplier.BackColor = System.Drawing.SystemColors.Control
        Me.txtSupplier.Location = New System.Drawing.Point(90, 4)
        Me.txtSupplier.MaxLength = 10
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.ReadOnly = True
        Me.txtSupplier.Size = New System.Drawing.Size(100, 20)
        Me.txtSupplier.TabIndex = 0
        Me.txtSupplier.Text = "txtSupplier"
        '
        'lblSupplierDesc
        '
        Me.lblSupplierDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSupplierDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSupplierDesc.Location = New System.Drawing.Point(216, 4)
        Me.lblSupplierDesc.Name = "lblSupplierDesc"
        Me.lblSupplierDesc.Size = New System.Drawing.Size(221, 20)
        Me.lblSupplierDesc.TabIndex = 28
        Me.lblSupplierDesc.Text = "lblSalesDesc"
        Me.lblSupplierDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvPO
        '
        Me.dgvPO.AllowUserToAddRows = False
        Me.dgvPO.AllowUserToResizeRows = False
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvPO.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle27
        Me.dgvPO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeq, Me.colItemCode, Me.colDescription, Me.ColIsFree, Me.colCurrentQty, Me.colReceived, Me.colPending, Me.colUnitCode, Me.colUnitFactor, Me.colUnitName, Me.colPrice, Me.colQty, Me.colDiscPer1, Me.colDiscPer2, Me.colDiscPer3, Me.colDiscPerAmt, Me.colDiscPerBaht, Me.colAmt, Me.colTotalDisc, Me.colAmtAfterDisc, Me.colNetAmount, Me.colVatAmount, Me.colTotalIncludingVat})
        Me.dgvPO.Location = New System.Drawing.Point(12, 172)
        Me.dgvPO.MultiSelect = False
        Me.dgvPO.Name = "dgvPO"
        Me.dgvPO.ReadOnly = True
        Me.dgvPO.RowHeadersVisible = False
        Me.dgvPO.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPO.Size = New System.Drawing.Size(820, 177)
        Me.dgvPO.TabIndex = 80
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
        Me.Panel1.Location = New System.Drawing.Point(523, 355)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(309, 123)
        Me.Panel1.TabIndex = 81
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
        'colSeq
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colSeq.DefaultCellStyle = DataGridViewCellStyle2
        Me.colSeq.HeaderText = "#"
        Me.colSeq.Name = "colSeq"
        Me.colSeq.ReadOnly = True
        Me.colSeq.Width = 30
        '
        'colItemCode
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colItemCode.DefaultCellStyle = DataGridViewCellStyle3
        Me.colItemCode.HeaderText = "Item Code"
        Me.colItemCode.Name = "colItemCode"
        Me.colItemCode.ReadOnly = True
        '
        'colDescription
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colDescription.DefaultCellStyle = DataGridViewCellStyle4
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.ReadOnly = True
        Me.colDescription.Width = 250
        '
        'ColIsFree
        '
        Me.ColIsFree.HeaderText = "Free"
        Me.ColIsFree.Name = "ColIsFree"
        Me.ColIsFree.ReadOnly = True
        '
        'colCurrentQty
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.colCurrentQty.DefaultCellStyle = DataGridViewCellStyle5
        Me.colCurrentQty.FillWeight = 150.0!
        Me.colCurrentQty.HeaderText = "Quantity"
        Me.colCurrentQty.Name = "colCurrentQty"
        Me.colCurrentQty.ReadOnly = True
        Me.colCurrentQty.Width = 80
        '
        'colReceived
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colReceived.DefaultCellStyle = DataGridViewCellStyle6
        Me.colReceived.HeaderText = "Received"
        Me.colReceived.Name = "colReceived"
        Me.colReceived.ReadOnly = True
        Me.colReceived.Width = 80
        '
        'colPending
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPending.DefaultCellStyle = DataGridViewCellStyle7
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
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "#,##0.00"
        Me.colPrice.DefaultCellStyle = DataGridViewCellStyle8
        Me.colPrice.HeaderText = "Price"
        Me.colPrice.Name = "colPrice"
        Me.colPrice.ReadOnly = True
        '
        'colQty
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQty.DefaultCellStyle = DataGridViewCellStyle9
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
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAmt.DefaultCellStyle = DataGridViewCellStyle10
        Me.colAmt.HeaderText = "Amount"
        Me.colAmt.Name = "colAmt"
        Me.colAmt.ReadOnly = True
        '
        'colTotalDisc
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTotalDisc.DefaultCellStyle = DataGridViewCellStyle11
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
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "C2"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.colNetAmount.DefaultCellStyle = DataGridViewCellStyle12
        Me.colNetAmount.HeaderText = "Net Amount"
        Me.colNetAmount.Name = "colNetAmount"
        Me.colNetAmount.ReadOnly = True
        '
        'colVatAmount
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colVatAmount.DefaultCellStyle = DataGridViewCellStyle13
        Me.colVatAmount.HeaderText = "VAT"
        Me.colVatAmount.Name = "colVatAmount"
        Me.colVatAmount.ReadOnly = True
        Me.colVatAmount.Visible = False
        '
        'colTotalIncludingVat
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colTotalIncludingVat.DefaultCellStyle = DataGridViewCellStyle14
        Me.colTotalIncludingVat.HeaderText = "Total Including VAT"
        Me.colTotalIncludingVat.Name = "colTotalIncludingVat"
        Me.colTotalIncludingVat.ReadOnly = True
        Me.colTotalIncludingVat.Visible = False
        Me.colTotalIncludingVat.Width = 150
        '
        'frmPO_View
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 490)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgvPO)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.XpCaption1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPO_View"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.pnlSales.ResumeLayout(False)
        Me.pnlSales.PerformLayout()
        Me.pnlWarehouse.ResumeLayout(False)
        Me.pnlWarehouse.PerformLayout()
        CType(Me.dgvPO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbxDocument As System.Windows.Forms.GroupBox
    Friend WithEvents lbShipDate As System.Windows.Forms.Label
    Friend WithEvents pnlRef As System.Windows.Forms.Panel
    Friend WithEvents dtDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDocNo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDocStatus As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents pnlSales As System.Windows.Forms.Panel
    Friend WithEvents txtSupplier As System.Windows.Forms.TextBox
    Friend WithEvents lblSupplierDesc As System.Windows.Forms.Label
    Friend WithEvents pnlWarehouse As System.Windows.Forms.Panel
    Friend WithEvents txtWarehouse As System.Windows.Forms.TextBox
    Friend WithEvents lblWarehouse As System.Windows.Forms.Label
    Friend WithEvents dgvPO As System.Windows.Forms.DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblTotalBillDiscount As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblBeforeVatTotal As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblVatTotal As System.Windows.Forms.Label
    Friend WithEvents lblNetTotal As System.Windows.Forms.Label
    Friend WithEvents colSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIsFree As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCurrentQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colReceived As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPending As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPer1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPer2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPer3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPerAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscPerBaht As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotalDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmtAfterDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVatAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotalIncludingVat As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
