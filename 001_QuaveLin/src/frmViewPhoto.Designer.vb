<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewPhoto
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.XpGradientPanel1 = New SteepValley.Windows.Forms.XPGradientPanel()
        Me.btnViewMap = New System.Windows.Forms.Button()
        Me.gbSales = New System.Windows.Forms.GroupBox()
        Me.txtSalesNo = New System.Windows.Forms.TextBox()
        Me.btnSalesLookup = New System.Windows.Forms.Button()
        Me.lbSalesName = New System.Windows.Forms.Label()
        Me.chkAllSales = New System.Windows.Forms.CheckBox()
        Me.lbVanDesc = New System.Windows.Forms.Label()
        Me.lbVanNo = New System.Windows.Forms.Label()
        Me.gbCustomer = New System.Windows.Forms.GroupBox()
        Me.txtCustNo = New System.Windows.Forms.TextBox()
        Me.lbCustName = New System.Windows.Forms.Label()
        Me.btnCustLookup = New System.Windows.Forms.Button()
        Me.rdoByCustomer = New System.Windows.Forms.RadioButton()
        Me.rdoBySales = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdoDocument = New System.Windows.Forms.RadioButton()
        Me.rdoLastModified = New System.Windows.Forms.RadioButton()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OBHeaderGrid = New System.Windows.Forms.DataGridView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnSavePhoto = New System.Windows.Forms.Button()
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColOrderNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPhotoDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPhotoName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Latitude = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Longitude = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XpGradientPanel1.SuspendLayout()
        Me.gbSales.SuspendLayout()
        Me.gbCustomer.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.OBHeaderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(844, 30)
        Me.XpCaption1.TabIndex = 1
        Me.XpCaption1.Text = "57. View Photo"
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpGradientPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpGradientPanel1.Controls.Add(Me.btnViewMap)
        Me.XpGradientPanel1.Controls.Add(Me.gbSales)
        Me.XpGradientPanel1.Controls.Add(Me.gbCustomer)
        Me.XpGradientPanel1.Controls.Add(Me.rdoByCustomer)
        Me.XpGradientPanel1.Controls.Add(Me.rdoBySales)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.AliceBlue
        Me.XpGradientPanel1.Gradient = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.XpGradientPanel1.Location = New System.Drawing.Point(7, 34)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(831, 160)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.CornflowerBlue
        Me.XpGradientPanel1.TabIndex = 6
        '
        'btnViewMap
        '
        Me.btnViewMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewMap.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.btnViewMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnViewMap.ForeColor = System.Drawing.Color.White
        Me.btnViewMap.Location = New System.Drawing.Point(595, 104)
        Me.btnViewMap.Name = "btnViewMap"
        Me.btnViewMap.Size = New System.Drawing.Size(112, 47)
        Me.btnViewMap.TabIndex = 20
        Me.btnViewMap.Text = "View Map"
        Me.btnViewMap.UseVisualStyleBackColor = False
        '
        'gbSales
        '
        Me.gbSales.BackColor = System.Drawing.Color.Transparent
        Me.gbSales.Controls.Add(Me.txtSalesNo)
        Me.gbSales.Controls.Add(Me.btnSalesLookup)
        Me.gbSales.Controls.Add(Me.lbSalesName)
        Me.gbSales.Controls.Add(Me.chkAllSales)
        Me.gbSales.Controls.Add(Me.lbVanDesc)
        Me.gbSales.Controls.Add(Me.lbVanNo)
        Me.gbSales.Location = New System.Drawing.Point(87, 3)
        Me.gbSales.Name = "gbSales"
        Me.gbSales.Size = New System.Drawing.Size(476, 76)
        Me.gbSales.TabIndex = 19
        Me.gbSales.TabStop = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalesNo.Location = New System.Drawing.Point(12, 20)
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(70, 21)
        Me.txtSalesNo.TabIndex = 1
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'btnSalesLookup
        '
        Me.btnSalesLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalesLookup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSalesLookup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSalesLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSalesLookup.Location = New System.Drawing.Point(84, 19)
        Me.btnSalesLookup.Name = "btnSalesLookup"
        Me.btnSalesLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnSalesLookup.TabIndex = 2
        Me.btnSalesLookup.TabStop = False
        '
        'lbSalesName
        '
        Me.lbSalesName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSalesName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSalesName.Location = New System.Drawing.Point(111, 20)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(250, 20)
        Me.lbSalesName.TabIndex = 3
        Me.lbSalesName.Text = "lbSalesName"
        Me.lbSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAllSales
        '
        Me.chkAllSales.BackColor = System.Drawing.Color.Transparent
        Me.chkAllSales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAllSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkAllSales.Location = New System.Drawing.Point(367, 18)
        Me.chkAllSales.Name = "chkAllSales"
        Me.chkAllSales.Size = New System.Drawing.Size(84, 24)
        Me.chkAllSales.TabIndex = 10
        Me.chkAllSales.Text = "All Salesman"
        Me.chkAllSales.UseVisualStyleBackColor = False
        '
        'lbVanDesc
        '
        Me.lbVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVanDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanDesc.Location = New System.Drawing.Point(111, 44)
        Me.lbVanDesc.Name = "lbVanDesc"
        Me.lbVanDesc.Size = New System.Drawing.Size(250, 20)
        Me.lbVanDesc.TabIndex = 9
        Me.lbVanDesc.Text = "lbVanDesc"
        Me.lbVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVanNo
        '
        Me.lbVanNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVanNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanNo.Location = New System.Drawing.Point(12, 44)
        Me.lbVanNo.Name = "lbVanNo"
        Me.lbVanNo.Size = New System.Drawing.Size(93, 20)
        Me.lbVanNo.TabIndex = 8
        Me.lbVanNo.Text = "lbVanNo"
        Me.lbVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbCustomer
        '
        Me.gbCustomer.BackColor = System.Drawing.Color.Transparent
        Me.gbCustomer.Controls.Add(Me.txtCustNo)
        Me.gbCustomer.Controls.Add(Me.lbCustName)
        Me.gbCustomer.Controls.Add(Me.btnCustLookup)
        Me.gbCustomer.Location = New System.Drawing.Point(90, 85)
        Me.gbCustomer.Name = "gbCustomer"
        Me.gbCustomer.Size = New System.Drawing.Size(473, 55)
        Me.gbCustomer.TabIndex = 18
        Me.gbCustomer.TabStop = False
        '
        'txtCustNo
        '
        Me.txtCustNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCustNo.Location = New System.Drawing.Point(9, 20)
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.Size = New System.Drawing.Size(70, 21)
        Me.txtCustNo.TabIndex = 15
        Me.txtCustNo.Text = "txtCustNo"
        '
        'lbCustName
        '
        Me.lbCustName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbCustName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbCustName.Location = New System.Drawing.Point(108, 20)
        Me.lbCustName.Name = "lbCustName"
        Me.lbCustName.Size = New System.Drawing.Size(250, 20)
        Me.lbCustName.TabIndex = 17
        Me.lbCustName.Text = "lbCustName"
        Me.lbCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCustLookup
        '
        Me.btnCustLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCustLookup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCustLookup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnCustLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCustLookup.Location = New System.Drawing.Point(81, 19)
        Me.btnCustLookup.Name = "btnCustLookup"
        Me.btnCustLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnCustLookup.TabIndex = 16
        Me.btnCustLookup.TabStop = False
        '
        'rdoByCustomer
        '
        Me.rdoByCustomer.AutoSize = True
        Me.rdoByCustomer.BackColor = System.Drawing.Color.Transparent
        Me.rdoByCustomer.Location = New System.Drawing.Point(4, 107)
        Me.rdoByCustomer.Name = "rdoByCustomer"
        Me.rdoByCustomer.Size = New System.Drawing.Size(86, 17)
        Me.rdoByCustomer.TabIndex = 13
        Me.rdoByCustomer.Text = "By Customer"
        Me.rdoByCustomer.UseVisualStyleBackColor = False
        '
        'rdoBySales
        '
        Me.rdoBySales.AutoSize = True
        Me.rdoBySales.BackColor = System.Drawing.Color.Transparent
        Me.rdoBySales.Checked = True
        Me.rdoBySales.Location = New System.Drawing.Point(4, 24)
        Me.rdoBySales.Name = "rdoBySales"
        Me.rdoBySales.Size = New System.Drawing.Size(85, 17)
        Me.rdoBySales.TabIndex = 12
        Me.rdoBySales.TabStop = True
        Me.rdoBySales.Text = "By Salesman"
        Me.rdoBySales.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.rdoDocument)
        Me.GroupBox2.Controls.Add(Me.rdoLastModified)
        Me.GroupBox2.Controls.Add(Me.dtpDateTo)
        Me.GroupBox2.Controls.Add(Me.dtpDateFrom)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(596, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(230, 99)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Option Date By"
        '
        'rdoDocument
        '
        Me.rdoDocument.AutoSize = True
        Me.rdoDocument.BackColor = System.Drawing.Color.Transparent
        Me.rdoDocument.Checked = True
        Me.rdoDocument.Location = New System.Drawing.Point(22, 17)
        Me.rdoDocument.Name = "rdoDocument"
        Me.rdoDocument.Size = New System.Drawing.Size(83, 17)
        Me.rdoDocument.TabIndex = 12
        Me.rdoDocument.TabStop = True
        Me.rdoDocument.Text = "Document"
        Me.rdoDocument.UseVisualStyleBackColor = False
        '
        'rdoLastModified
        '
        Me.rdoLastModified.AutoSize = True
        Me.rdoLastModified.BackColor = System.Drawing.Color.Transparent
        Me.rdoLastModified.Location = New System.Drawing.Point(117, 17)
        Me.rdoLastModified.Name = "rdoLastModified"
        Me.rdoLastModified.Size = New System.Drawing.Size(100, 17)
        Me.rdoLastModified.TabIndex = 13
        Me.rdoLastModified.Text = "Last Modified"
        Me.rdoLastModified.UseVisualStyleBackColor = False
        '
        'dtpDateTo
        '
        Me.dtpDateTo.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(69, 67)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(144, 21)
        Me.dtpDateTo.TabIndex = 28
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(69, 40)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(144, 21)
        Me.dtpDateFrom.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "To Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "From Date"
        '
        'OBHeaderGrid
        '
        Me.OBHeaderGrid.AllowUserToAddRows = False
        Me.OBHeaderGrid.AllowUserToDeleteRows = False
        Me.OBHeaderGrid.AllowUserToResizeRows = False
        Me.OBHeaderGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OBHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.OBHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OBHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesNo, Me.ColOrderNo, Me.Column1, Me.ColPhotoDate, Me.DataGridViewTextBoxColumn5, Me.Column10, Me.ColPhotoName, Me.Column2, Me.Latitude, Me.Longitude})
        Me.OBHeaderGrid.Location = New System.Drawing.Point(7, 200)
        Me.OBHeaderGrid.MultiSelect = False
        Me.OBHeaderGrid.Name = "OBHeaderGrid"
        Me.OBHeaderGrid.ReadOnly = True
        Me.OBHeaderGrid.RowHeadersVisible = False
        Me.OBHeaderGrid.RowTemplate.Height = 20
        Me.OBHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OBHeaderGrid.Size = New System.Drawing.Size(525, 359)
        Me.OBHeaderGrid.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(538, 200)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(300, 300)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'btnSavePhoto
        '
        Me.btnSavePhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSavePhoto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSavePhoto.Location = New System.Drawing.Point(738, 506)
        Me.btnSavePhoto.Name = "btnSavePhoto"
        Me.btnSavePhoto.Size = New System.Drawing.Size(100, 30)
        Me.btnSavePhoto.TabIndex = 8
        Me.btnSavePhoto.Text = "Save Photo"
        Me.btnSavePhoto.UseVisualStyleBackColor = False
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman Code"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        '
        'ColOrderNo
        '
        Me.ColOrderNo.DataPropertyName = "CustNo"
        Me.ColOrderNo.HeaderText = "Customer Code"
        Me.ColOrderNo.Name = "ColOrderNo"
        Me.ColOrderNo.ReadOnly = True
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "CustName"
        Me.Column1.HeaderText = "Customer Name"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 180
        '
        'ColPhotoDate
        '
        Me.ColPhotoDate.DataPropertyName = "PhotoDate"
        Me.ColPhotoDate.HeaderText = "Photo Date"
        Me.ColPhotoDate.Name = "ColPhotoDate"
        Me.ColPhotoDate.ReadOnly = True
        Me.ColPhotoDate.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "PhotoDateDisplay"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Photo Date"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'Column10
        '
        Me.Column10.DataPropertyName = "PhotoTime"
        Me.Column10.HeaderText = "Photo Time"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Width = 90
        '
        'ColPhotoName
        '
        Me.ColPhotoName.DataPropertyName = "PhotoName"
        Me.ColPhotoName.HeaderText = "Photo Name"
        Me.ColPhotoName.Name = "ColPhotoName"
        Me.ColPhotoName.ReadOnly = True
        Me.ColPhotoName.Width = 180
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "PhotoComment"
        Me.Column2.HeaderText = "Photo Comment"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 180
        '
        'Latitude
        '
        Me.Latitude.DataPropertyName = "Latitude"
        Me.Latitude.HeaderText = "Latitude"
        Me.Latitude.Name = "Latitude"
        Me.Latitude.ReadOnly = True
        '
        'Longitude
        '
        Me.Longitude.DataPropertyName = "Longitude"
        Me.Longitude.HeaderText = "Longitude"
        Me.Longitude.Name = "Longitude"
        Me.Longitude.ReadOnly = True
        '
        'frmViewPhoto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 571)
        Me.Controls.Add(Me.btnSavePhoto)
        Me.Controls.Add(Me.OBHeaderGrid)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewPhoto"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View Photo"
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.gbSales.ResumeLayout(False)
        Me.gbSales.PerformLayout()
        Me.gbCustomer.ResumeLayout(False)
        Me.gbCustomer.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.OBHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents XpGradientPanel1 As SteepValley.Windows.Forms.XPGradientPanel
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDocument As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLastModified As System.Windows.Forms.RadioButton
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbVanDesc As System.Windows.Forms.Label
    Friend WithEvents lbVanNo As System.Windows.Forms.Label
    Friend WithEvents chkAllSales As System.Windows.Forms.CheckBox
    Friend WithEvents lbSalesName As System.Windows.Forms.Label
    Friend WithEvents btnSalesLookup As System.Windows.Forms.Button
    Friend WithEvents OBHeaderGrid As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents gbSales As System.Windows.Forms.GroupBox
    Friend WithEvents gbCustomer As System.Windows.Forms.GroupBox
    Friend WithEvents txtCustNo As System.Windows.Forms.TextBox
    Friend WithEvents lbCustName As System.Windows.Forms.Label
    Friend WithEvents btnCustLookup As System.Windows.Forms.Button
    Friend WithEvents rdoByCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBySales As System.Windows.Forms.RadioButton
    Friend WithEvents btnSavePhoto As System.Windows.Forms.Button
    Friend WithEvents btnViewMap As System.Windows.Forms.Button
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOrderNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPhotoDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPhotoName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Latitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Longitude As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
