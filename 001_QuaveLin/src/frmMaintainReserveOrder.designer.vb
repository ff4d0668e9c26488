<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainReserveOrder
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbDocument = New System.Windows.Forms.GroupBox
        Me.pnlDocument = New System.Windows.Forms.Panel
        Me.lblDocNo = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDocStatus = New System.Windows.Forms.Label
        Me.pnlDay = New System.Windows.Forms.Panel
        Me.chbSunday = New System.Windows.Forms.CheckBox
        Me.chbSaturday = New System.Windows.Forms.CheckBox
        Me.chbFriday = New System.Windows.Forms.CheckBox
        Me.chbThursday = New System.Windows.Forms.CheckBox
        Me.chbWednesday = New System.Windows.Forms.CheckBox
        Me.chbTuesday = New System.Windows.Forms.CheckBox
        Me.chbMonday = New System.Windows.Forms.CheckBox
        Me.pnlShipping = New System.Windows.Forms.Panel
        Me.chbOutPlan = New System.Windows.Forms.CheckBox
        Me.ComboDayOfWeek = New System.Windows.Forms.ComboBox
        Me.dtShipDate = New System.Windows.Forms.DateTimePicker
        Me.Label27 = New System.Windows.Forms.Label
        Me.pnlNote = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.pnlSales = New System.Windows.Forms.Panel
        Me.btnLookupCustomer = New System.Windows.Forms.Button
        Me.txtCustNo = New System.Windows.Forms.TextBox
        Me.lblCustName = New System.Windows.Forms.Label
        Me.btnLookupSales = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.lblSalesDesc = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.gbProduct = New System.Windows.Forms.GroupBox
        Me.chbMix = New System.Windows.Forms.CheckBox
        Me.chbIsFree = New System.Windows.Forms.CheckBox
        Me.lblSeq = New System.Windows.Forms.Label
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.btnLookupItem = New System.Windows.Forms.Button
        Me.lblItemDesc = New System.Windows.Forms.Label
        Me.txtQtyCS = New System.Windows.Forms.TextBox
        Me.ComboUnit = New System.Windows.Forms.ComboBox
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dgDetail = New System.Windows.Forms.DataGridView
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColQtyCS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColIsFree = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitFactor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColMixCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnDeleteItem = New System.Windows.Forms.Button
        Me.btnEditItem = New System.Windows.Forms.Button
        Me.lblLastModified = New System.Windows.Forms.Label
        Me.gbDocument.SuspendLayout()
        Me.pnlDocument.SuspendLayout()
        Me.pnlDay.SuspendLayout()
        Me.pnlShipping.SuspendLayout()
        Me.pnlNote.SuspendLayout()
        Me.pnlSales.SuspendLayout()
        Me.gbProduct.SuspendLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.XpCaption1.Size = New System.Drawing.Size(984, 34)
        Me.XpCaption1.TabIndex = 9
        Me.XpCaption1.Text = "Maintain Reserve Order"
        '
        'gbDocument
        '
        Me.gbDocument.Controls.Add(Me.pnlDocument)
        Me.gbDocument.Controls.Add(Me.pnlDay)
        Me.gbDocument.Controls.Add(Me.pnlShipping)
        Me.gbDocument.Controls.Add(Me.pnlNote)
        Me.gbDocument.Controls.Add(Me.pnlSales)
        Me.gbDocument.Location = New System.Drawing.Point(12, 40)
        Me.gbDocument.Name = "gbDocument"
        Me.gbDocument.Size = New System.Drawing.Size(960, 240)
        Me.gbDocument.TabIndex = 10
        Me.gbDocument.TabStop = False
        Me.gbDocument.Text = "Document"
        '
        'pnlDocument
        '
        Me.pnlDocument.Controls.Add(Me.lblDocNo)
        Me.pnlDocument.Controls.Add(Me.Label5)
        Me.pnlDocument.Controls.Add(Me.dtDocDate)
        Me.pnlDocument.Controls.Add(Me.Label7)
        Me.pnlDocument.Controls.Add(Me.Label2)
        Me.pnlDocument.Controls.Add(Me.lblDocStatus)
        Me.pnlDocument.Location = New System.Drawing.Point(6, 20)
        Me.pnlDocument.Name = "pnlDocument"
        Me.pnlDocument.Size = New System.Drawing.Size(634, 50)
        Me.pnlDocument.TabIndex = 76
        '
        'lblDocNo
        '
        Me.lblDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocNo.ForeColor = System.Drawing.Color.Black
        Me.lblDocNo.Location = New System.Drawing.Point(100, 3)
        Me.lblDocNo.Name = "lblDocNo"
        Me.lblDocNo.Size = New System.Drawing.Size(126, 20)
        Me.lblDocNo.TabIndex = 31
        Me.lblDocNo.Text = "lblDocNo"
        Me.lblDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 20)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Document Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtDocDate
        '
        Me.dtDocDate.CustomFormat = "dd MMM yyyy"
        Me.dtDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDocDate.Location = New System.Drawing.Point(100, 26)
        Me.dtDocDate.Name = "dtDocDate"
        Me.dtDocDate.Size = New System.Drawing.Size(126, 21)
        Me.dtDocDate.TabIndex = 33
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(255, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(109, 16)
        Me.Label7.TabIndex = 72
        Me.Label7.Text = "Document Status :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 20)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Document No. :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDocStatus
        '
        Me.lblDocStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblDocStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDocStatus.Location = New System.Drawing.Point(370, 3)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(130, 20)
        Me.lblDocStatus.TabIndex = 73
        Me.lblDocStatus.Text = "lblDocStatus"
        Me.lblDocStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlDay
        '
        Me.pnlDay.Controls.Add(Me.chbSunday)
        Me.pnlDay.Controls.Add(Me.chbSaturday)
        Me.pnlDay.Controls.Add(Me.chbFriday)
        Me.pnlDay.Controls.Add(Me.chbThursday)
        Me.pnlDay.Controls.Add(Me.chbWednesday)
        Me.pnlDay.Controls.Add(Me.chbTuesday)
        Me.pnlDay.Controls.Add(Me.chbMonday)
        Me.pnlDay.Enabled = False
        Me.pnlDay.Location = New System.Drawing.Point(106, 126)
        Me.pnlDay.Name = "pnlDay"
        Me.pnlDay.Size = New System.Drawing.Size(534, 30)
        Me.pnlDay.TabIndex = 75
        '
        'chbSunday
        '
        Me.chbSunday.AutoSize = True
        Me.chbSunday.Location = New System.Drawing.Point(450, 3)
        Me.chbSunday.Name = "chbSunday"
        Me.chbSunday.Size = New System.Drawing.Size(62, 17)
        Me.chbSunday.TabIndex = 82
        Me.chbSunday.Text = "Sunday"
        Me.chbSunday.UseVisualStyleBackColor = True
        '
        'chbSaturday
        '
        Me.chbSaturday.AutoSize = True
        Me.chbSaturday.Location = New System.Drawing.Point(374, 3)
        Me.chbSaturday.Name = "chbSaturday"
        Me.chbSaturday.Size = New System.Drawing.Size(70, 17)
        Me.chbSaturday.TabIndex = 81
        Me.chbSaturday.Text = "Saturday"
        Me.chbSaturday.UseVisualStyleBackColor = True
        '
        'chbFriday
        '
        Me.chbFriday.AutoSize = True
        Me.chbFriday.Location = New System.Drawing.Point(312, 3)
        Me.chbFriday.Name = "chbFriday"
        Me.chbFriday.Size = New System.Drawing.Size(56, 17)
        Me.chbFriday.TabIndex = 80
        Me.chbFriday.Text = "Friday"
        Me.chbFriday.UseVisualStyleBackColor = True
        '
        'chbThursday
        '
        Me.chbThursday.AutoSize = True
        Me.chbThursday.Location = New System.Drawing.Point(235, 3)
        Me.chbThursday.Name = "chbThursday"
        Me.chbThursday.Size = New System.Drawing.Size(71, 17)
        Me.chbThursday.TabIndex = 79
        Me.chbThursday.Text = "Thursday"
        Me.chbThursday.UseVisualStyleBackColor = True
        '
        'chbWednesday
        '
        Me.chbWednesday.AutoSize = True
        Me.chbWednesday.Location = New System.Drawing.Point(146, 3)
        Me.chbWednesday.Name = "chbWednesday"
        Me.chbWednesday.Size = New System.Drawing.Size(83, 17)
        Me.chbWednesday.TabIndex = 78
        Me.chbWednesday.Text = "Wednesday"
        Me.chbWednesday.UseVisualStyleBackColor = True
        '
        'chbTuesday
        '
        Me.chbTuesday.AutoSize = True
        Me.chbTuesday.Location = New System.Drawing.Point(73, 3)
        Me.chbTuesday.Name = "chbTuesday"
        Me.chbTuesday.Size = New System.Drawing.Size(67, 17)
        Me.chbTuesday.TabIndex = 77
        Me.chbTuesday.Text = "Tuesday"
        Me.chbTuesday.UseVisualStyleBackColor = True
        '
        'chbMonday
        '
        Me.chbMonday.AutoSize = True
        Me.chbMonday.Location = New System.Drawing.Point(3, 3)
        Me.chbMonday.Name = "chbMonday"
        Me.chbMonday.Size = New System.Drawing.Size(64, 17)
        Me.chbMonday.TabIndex = 76
        Me.chbMonday.Text = "Monday"
        Me.chbMonday.UseVisualStyleBackColor = True
        '
        'pnlShipping
        '
        Me.pnlShipping.Controls.Add(Me.chbOutPlan)
        Me.pnlShipping.Controls.Add(Me.ComboDayOfWeek)
        Me.pnlShipping.Controls.Add(Me.dtShipDate)
        Me.pnlShipping.Controls.Add(Me.Label27)
        Me.pnlShipping.Location = New System.Drawing.Point(106, 162)
        Me.pnlShipping.Name = "pnlShipping"
        Me.pnlShipping.Size = New System.Drawing.Size(444, 30)
        Me.pnlShipping.TabIndex = 74
        '
        'chbOutPlan
        '
        Me.chbOutPlan.AutoSize = True
        Me.chbOutPlan.Location = New System.Drawing.Point(143, 5)
        Me.chbOutPlan.Name = "chbOutPlan"
        Me.chbOutPlan.Size = New System.Drawing.Size(64, 17)
        Me.chbOutPlan.TabIndex = 75
        Me.chbOutPlan.Text = "OutPlan"
        Me.chbOutPlan.UseVisualStyleBackColor = True
        '
        'ComboDayOfWeek
        '
        Me.ComboDayOfWeek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDayOfWeek.ItemHeight = 13
        Me.ComboDayOfWeek.Items.AddRange(New Object() {"อาทิตย์", "จันทร์", "อังคาร", "พุธ", "พฤหัสบดี", "ศุกร์", "เสาร์"})
        Me.ComboDayOfWeek.Location = New System.Drawing.Point(3, 3)
        Me.ComboDayOfWeek.Name = "ComboDayOfWeek"
        Me.ComboDayOfWeek.Size = New System.Drawing.Size(120, 21)
        Me.ComboDayOfWeek.TabIndex = 71
        '
        'dtShipDate
        '
        Me.dtShipDate.CustomFormat = "dd MMM yyyy"
        Me.dtShipDate.Enabled = False
        Me.dtShipDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtShipDate.Location = New System.Drawing.Point(309, 3)
        Me.dtShipDate.Name = "dtShipDate"
        Me.dtShipDate.Size = New System.Drawing.Size(125, 21)
        Me.dtShipDate.TabIndex = 70
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(223, 4)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 16)
        Me.Label27.TabIndex = 69
        Me.Label27.Text = "Shipped Date :"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlNote
        '
        Me.pnlNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNote.Controls.Add(Me.Label25)
        Me.pnlNote.Controls.Add(Me.txtNote)
        Me.pnlNote.Location = New System.Drawing.Point(6, 198)
        Me.pnlNote.Name = "pnlNote"
        Me.pnlNote.Size = New System.Drawing.Size(544, 30)
        Me.pnlNote.TabIndex = 68
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(15, 4)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 16)
        Me.Label25.TabIndex = 42
        Me.Label25.Text = "Note :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(100, 3)
        Me.txtNote.MaxLength = 200
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(418, 23)
        Me.txtNote.TabIndex = 3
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
        Me.pnlSales.Location = New System.Drawing.Point(6, 73)
        Me.pnlSales.Name = "pnlSales"
        Me.pnlSales.Size = New System.Drawing.Size(544, 50)
        Me.pnlSales.TabIndex = 34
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
        'gbProduct
        '
        Me.gbProduct.Controls.Add(Me.chbMix)
        Me.gbProduct.Controls.Add(Me.chbIsFree)
        Me.gbProduct.Controls.Add(Me.lblSeq)
        Me.gbProduct.Controls.Add(Me.txtItemCode)
        Me.gbProduct.Controls.Add(Me.btnLookupItem)
        Me.gbProduct.Controls.Add(Me.lblItemDesc)
        Me.gbProduct.Controls.Add(Me.txtQtyCS)
        Me.gbProduct.Controls.Add(Me.ComboUnit)
        Me.gbProduct.Controls.Add(Me.btnAddItem)
        Me.gbProduct.Controls.Add(Me.Label1)
        Me.gbProduct.Controls.Add(Me.Label12)
        Me.gbProduct.Controls.Add(Me.Label10)
        Me.gbProduct.Controls.Add(Me.Label9)
        Me.gbProduct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbProduct.Location = New System.Drawing.Point(12, 286)
        Me.gbProduct.Name = "gbProduct"
        Me.gbProduct.Size = New System.Drawing.Size(960, 67)
        Me.gbProduct.TabIndex = 47
        Me.gbProduct.TabStop = False
        Me.gbProduct.Text = "Product Information"
        '
        'chbMix
        '
        Me.chbMix.Enabled = False
        Me.chbMix.Location = New System.Drawing.Point(598, 34)
        Me.chbMix.Name = "chbMix"
        Me.chbMix.Size = New System.Drawing.Size(60, 17)
        Me.chbMix.TabIndex = 37
        Me.chbMix.Text = "Mix"
        Me.chbMix.UseVisualStyleBackColor = True
        '
        'chbIsFree
        '
        Me.chbIsFree.Enabled = False
        Me.chbIsFree.Location = New System.Drawing.Point(538, 34)
        Me.chbIsFree.Name = "chbIsFree"
        Me.chbIsFree.Size = New System.Drawing.Size(65, 17)
        Me.chbIsFree.TabIndex = 36
        Me.chbIsFree.Text = "Free"
        Me.chbIsFree.UseVisualStyleBackColor = True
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
        Me.lblItemDesc.Size = New System.Drawing.Size(321, 20)
        Me.lblItemDesc.TabIndex = 5
        Me.lblItemDesc.Text = "lblItemDesc"
        Me.lblItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtQtyCS
        '
        Me.txtQtyCS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQtyCS.BackColor = System.Drawing.Color.Pink
        Me.txtQtyCS.Location = New System.Drawing.Point(664, 32)
        Me.txtQtyCS.MaxLength = 6
        Me.txtQtyCS.Name = "txtQtyCS"
        Me.txtQtyCS.Size = New System.Drawing.Size(45, 21)
        Me.txtQtyCS.TabIndex = 1
        Me.txtQtyCS.Text = "0000"
        Me.txtQtyCS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ComboUnit
        '
        Me.ComboUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboUnit.BackColor = System.Drawing.Color.Pink
        Me.ComboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(715, 32)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(83, 21)
        Me.ComboUnit.TabIndex = 2
        '
        'btnAddItem
        '
        Me.btnAddItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Location = New System.Drawing.Point(834, 26)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(120, 30)
        Me.btnAddItem.TabIndex = 3
        Me.btnAddItem.Text = "Add Item"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(715, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Unit"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(657, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Quantity"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.dgDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSeq, Me.ColItemCode, Me.ColItemDesc, Me.ColQtyCS, Me.ColUnitName, Me.ColIsFree, Me.ColQty, Me.ColUnitCode, Me.ColUnitFactor, Me.ColMixCode})
        Me.dgDetail.Location = New System.Drawing.Point(12, 359)
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.ReadOnly = True
        Me.dgDetail.RowHeadersVisible = False
        Me.dgDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetail.ShowCellErrors = False
        Me.dgDetail.ShowCellToolTips = False
        Me.dgDetail.ShowEditingIcon = False
        Me.dgDetail.ShowRowErrors = False
        Me.dgDetail.Size = New System.Drawing.Size(960, 154)
        Me.dgDetail.TabIndex = 48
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
        'ColQtyCS
        '
        Me.ColQtyCS.DataPropertyName = "QtyCS"
        Me.ColQtyCS.HeaderText = "Quantity"
        Me.ColQtyCS.Name = "ColQtyCS"
        Me.ColQtyCS.ReadOnly = True
        '
        'ColUnitName
        '
        Me.ColUnitName.DataPropertyName = "UnitName"
        Me.ColUnitName.HeaderText = "Unit"
        Me.ColUnitName.Name = "ColUnitName"
        Me.ColUnitName.ReadOnly = True
        '
        'ColIsFree
        '
        Me.ColIsFree.HeaderText = "Free"
        Me.ColIsFree.Name = "ColIsFree"
        Me.ColIsFree.ReadOnly = True
        Me.ColIsFree.Width = 40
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
        'ColMixCode
        '
        Me.ColMixCode.DataPropertyName = "MixCode"
        Me.ColMixCode.HeaderText = "Mix Code"
        Me.ColMixCode.Name = "ColMixCode"
        Me.ColMixCode.ReadOnly = True
        Me.ColMixCode.Width = 150
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.Location = New System.Drawing.Point(118, 519)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(100, 30)
        Me.btnDeleteItem.TabIndex = 63
        Me.btnDeleteItem.TabStop = False
        Me.btnDeleteItem.Text = "Delete Item"
        '
        'btnEditItem
        '
        Me.btnEditItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditItem.Location = New System.Drawing.Point(12, 519)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(100, 30)
        Me.btnEditItem.TabIndex = 62
        Me.btnEditItem.TabStop = False
        Me.btnEditItem.Text = "Edit Item"
        '
        'lblLastModified
        '
        Me.lblLastModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastModified.Enabled = False
        Me.lblLastModified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLastModified.ForeColor = System.Drawing.Color.Green
        Me.lblLastModified.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastModified.Location = New System.Drawing.Point(224, 523)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.Size = New System.Drawing.Size(166, 23)
        Me.lblLastModified.TabIndex = 64
        Me.lblLastModified.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLastModified.Visible = False
        '
        'frmMaintainReserveOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.lblLastModified)
        Me.Controls.Add(Me.btnDeleteItem)
        Me.Controls.Add(Me.btnEditItem)
        Me.Controls.Add(Me.dgDetail)
        Me.Controls.Add(Me.gbProduct)
        Me.Controls.Add(Me.gbDocument)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaintainReserveOrder"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Maintain Reserve Order"
        Me.gbDocument.ResumeLayout(False)
        Me.pnlDocument.ResumeLayout(False)
        Me.pnlDay.ResumeLayout(False)
        Me.pnlDay.PerformLayout()
        Me.pnlShipping.ResumeLayout(False)
        Me.pnlShipping.PerformLayout()
        Me.pnlNote.ResumeLayout(False)
        Me.pnlNote.PerformLayout()
        Me.pnlSales.ResumeLayout(False)
        Me.pnlSales.PerformLayout()
        Me.gbProduct.ResumeLayout(False)
        Me.gbProduct.PerformLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbDocument As System.Windows.Forms.GroupBox
    Friend WithEvents lblDocNo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlSales As System.Windows.Forms.Panel
    Friend WithEvents btnLookupCustomer As System.Windows.Forms.Button
    Friend WithEvents txtCustNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents btnLookupSales As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSalesDesc As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlNote As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents gbProduct As System.Windows.Forms.GroupBox
    Friend WithEvents lblSeq As System.Windows.Forms.Label
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupItem As System.Windows.Forms.Button
    Friend WithEvents lblItemDesc As System.Windows.Forms.Label
    Friend WithEvents txtQtyCS As System.Windows.Forms.TextBox
    Friend WithEvents ComboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dgDetail As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteItem As System.Windows.Forms.Button
    Friend WithEvents btnEditItem As System.Windows.Forms.Button
    Friend WithEvents dtShipDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ComboDayOfWeek As System.Windows.Forms.ComboBox
    Friend WithEvents lblLastModified As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDocStatus As System.Windows.Forms.Label
    Friend WithEvents pnlShipping As System.Windows.Forms.Panel
    Friend WithEvents chbIsFree As System.Windows.Forms.CheckBox
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQtyCS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIsFree As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColMixCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chbMix As System.Windows.Forms.CheckBox
    Friend WithEvents chbOutPlan As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDay As System.Windows.Forms.Panel
    Friend WithEvents chbSunday As System.Windows.Forms.CheckBox
    Friend WithEvents chbSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents chbFriday As System.Windows.Forms.CheckBox
    Friend WithEvents chbThursday As System.Windows.Forms.CheckBox
    Friend WithEvents chbWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chbTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chbMonday As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDocument As System.Windows.Forms.Panel
End Class
