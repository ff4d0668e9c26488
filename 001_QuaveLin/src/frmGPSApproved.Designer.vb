<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGPSApproved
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chbAllCustomer = New System.Windows.Forms.CheckBox
        Me.chbNotApproved = New System.Windows.Forms.CheckBox
        Me.chbApproved = New System.Windows.Forms.CheckBox
        Me.dtTimeFrom = New System.Windows.Forms.DateTimePicker
        Me.btnViewData = New System.Windows.Forms.Button
        Me.lblCustName = New System.Windows.Forms.Label
        Me.btnLookupCustomer = New System.Windows.Forms.Button
        Me.txtCustNo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnLookupSales = New System.Windows.Forms.Button
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.lblSalesDesc = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chbAllSales = New System.Windows.Forms.CheckBox
        Me.btnViewMap = New System.Windows.Forms.Button
        Me.dgDetail = New System.Windows.Forms.DataGridView
        Me.btnApproved = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnApprovedAll = New System.Windows.Forms.Button
        Me.chbSelectAll = New System.Windows.Forms.CheckBox
        Me.ColAll = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colApproved = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colPasswd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colVistedDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCustName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDiscrepancy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLatitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLongtitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDocType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAutoApproved = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colRemindNot = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(784, 43)
        Me.XpCaption1.TabIndex = 1
        Me.XpCaption1.Text = "58.GPS Approved"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chbAllCustomer)
        Me.GroupBox1.Controls.Add(Me.chbNotApproved)
        Me.GroupBox1.Controls.Add(Me.chbApproved)
        Me.GroupBox1.Controls.Add(Me.dtTimeFrom)
        Me.GroupBox1.Controls.Add(Me.btnViewData)
        Me.GroupBox1.Controls.Add(Me.lblCustName)
        Me.GroupBox1.Controls.Add(Me.btnLookupCustomer)
        Me.GroupBox1.Controls.Add(Me.txtCustNo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtDateFrom)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.btnLookupSales)
        Me.GroupBox1.Controls.Add(Me.txtSalesNo)
        Me.GroupBox1.Controls.Add(Me.lblSalesDesc)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chbAllSales)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(660, 162)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'chbAllCustomer
        '
        Me.chbAllCustomer.Location = New System.Drawing.Point(592, 52)
        Me.chbAllCustomer.Name = "chbAllCustomer"
        Me.chbAllCustomer.Size = New System.Drawing.Size(120, 23)
        Me.chbAllCustomer.TabIndex = 67
        Me.chbAllCustomer.Text = "All"
        Me.chbAllCustomer.UseVisualStyleBackColor = True
        '
        'chbNotApproved
        '
        Me.chbNotApproved.Checked = True
        Me.chbNotApproved.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbNotApproved.Location = New System.Drawing.Point(400, 110)
        Me.chbNotApproved.Name = "chbNotApproved"
        Me.chbNotApproved.Size = New System.Drawing.Size(120, 23)
        Me.chbNotApproved.TabIndex = 65
        Me.chbNotApproved.Text = "Not Approved"
        Me.chbNotApproved.UseVisualStyleBackColor = True
        '
        'chbApproved
        '
        Me.chbApproved.Location = New System.Drawing.Point(400, 81)
        Me.chbApproved.Name = "chbApproved"
        Me.chbApproved.Size = New System.Drawing.Size(120, 23)
        Me.chbApproved.TabIndex = 64
        Me.chbApproved.Text = "Approved"
        Me.chbApproved.UseVisualStyleBackColor = True
        '
        'dtTimeFrom
        '
        Me.dtTimeFrom.CustomFormat = "HH:mm:ss"
        Me.dtTimeFrom.Enabled = False
        Me.dtTimeFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtTimeFrom.Location = New System.Drawing.Point(286, 80)
        Me.dtTimeFrom.Name = "dtTimeFrom"
        Me.dtTimeFrom.ShowUpDown = True
        Me.dtTimeFrom.Size = New System.Drawing.Size(80, 22)
        Me.dtTimeFrom.TabIndex = 63
        Me.dtTimeFrom.Visible = False
        '
        'btnViewData
        '
        Me.btnViewData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewData.BackColor = System.Drawing.Color.ForestGreen
        Me.btnViewData.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnViewData.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnViewData.ForeColor = System.Drawing.Color.White
        Me.btnViewData.Location = New System.Drawing.Point(107, 126)
        Me.btnViewData.Name = "btnViewData"
        Me.btnViewData.Size = New System.Drawing.Size(150, 30)
        Me.btnViewData.TabIndex = 57
        Me.btnViewData.Text = "1. View Data "
        Me.btnViewData.UseVisualStyleBackColor = False
        '
        'lblCustName
        '
        Me.lblCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCustName.Location = New System.Drawing.Point(286, 51)
        Me.lblCustName.Name = "lblCustName"
        Me.lblCustName.Size = New System.Drawing.Size(300, 23)
        Me.lblCustName.TabIndex = 62
        Me.lblCustName.Text = "lblCustName"
        Me.lblCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupCustomer
        '
        Me.btnLookupCustomer.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupCustomer.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupCustomer.Location = New System.Drawing.Point(254, 51)
        Me.btnLookupCustomer.Name = "btnLookupCustomer"
        Me.btnLookupCustomer.Size = New System.Drawing.Size(24, 23)
        Me.btnLookupCustomer.TabIndex = 61
        Me.btnLookupCustomer.TabStop = False
        Me.btnLookupCustomer.UseVisualStyleBackColor = False
        '
        'txtCustNo
        '
        Me.txtCustNo.BackColor = System.Drawing.Color.Pink
        Me.txtCustNo.Location = New System.Drawing.Point(107, 51)
        Me.txtCustNo.MaxLength = 15
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.Size = New System.Drawing.Size(139, 22)
        Me.txtCustNo.TabIndex = 59
        Me.txtCustNo.Text = "txtCustNo"
        '
        'Label2
        '
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(15, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 23)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Customer :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtDateFrom
        '
        Me.dtDateFrom.CustomFormat = "dd MMMM yyyy"
        Me.dtDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDateFrom.Location = New System.Drawing.Point(107, 80)
        Me.dtDateFrom.Name = "dtDateFrom"
        Me.dtDateFrom.Size = New System.Drawing.Size(171, 22)
        Me.dtDateFrom.TabIndex = 58
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(7, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 23)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLookupSales
        '
        Me.btnLookupSales.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupSales.Location = New System.Drawing.Point(254, 22)
        Me.btnLookupSales.Name = "btnLookupSales"
        Me.btnLookupSales.Size = New System.Drawing.Size(24, 23)
        Me.btnLookupSales.TabIndex = 55
        Me.btnLookupSales.TabStop = False
        Me.btnLookupSales.UseVisualStyleBackColor = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(107, 22)
        Me.txtSalesNo.MaxLength = 10
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(139, 22)
        Me.txtSalesNo.TabIndex = 53
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'lblSalesDesc
        '
        Me.lblSalesDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSalesDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesDesc.Location = New System.Drawing.Point(286, 22)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(300, 23)
        Me.lblSalesDesc.TabIndex = 56
        Me.lblSalesDesc.Text = "lblSalesDesc"
        Me.lblSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 23)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Salesman :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chbAllSales
        '
        Me.chbAllSales.Location = New System.Drawing.Point(592, 23)
        Me.chbAllSales.Name = "chbAllSales"
        Me.chbAllSales.Size = New System.Drawing.Size(120, 23)
        Me.chbAllSales.TabIndex = 66
        Me.chbAllSales.Text = "All"
        Me.chbAllSales.UseVisualStyleBackColor = True
        '
        'btnViewMap
        '
        Me.btnViewMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewMap.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.btnViewMap.Enabled = False
        Me.btnViewMap.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnViewMap.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnViewMap.ForeColor = System.Drawing.Color.White
        Me.btnViewMap.Location = New System.Drawing.Point(652, 173)
        Me.btnViewMap.Name = "btnViewMap"
        Me.btnViewMap.Size = New System.Drawing.Size(120, 32)
        Me.btnViewMap.TabIndex = 55
        Me.btnViewMap.Text = "View Map"
        Me.btnViewMap.UseVisualStyleBackColor = False
        Me.btnViewMap.Visible = False
        '
        'dgDetail
        '
        Me.dgDetail.AllowUserToAddRows = False
        Me.dgDetail.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightBlue
        Me.dgDetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColAll, Me.colApproved, Me.colPasswd, Me.colSalesNo, Me.colVistedDate, Me.colTime, Me.colCustNo, Me.colCustName, Me.colDiscrepancy, Me.colLatitude, Me.colLongtitude, Me.ColDocType, Me.ColDocNo, Me.colAutoApproved, Me.colRemindNot, Me.colDate, Me.colSeq})
        Me.dgDetail.Location = New System.Drawing.Point(12, 218)
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.ReadOnly = True
        Me.dgDetail.RowHeadersWidth = 30
        Me.dgDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetail.Size = New System.Drawing.Size(760, 128)
        Me.dgDetail.TabIndex = 3
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(300, 21)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(150, 30)
        Me.btnApproved.TabIndex = 56
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "3. Approved Manual"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnApprovedAll)
        Me.GroupBox3.Controls.Add(Me.btnApproved)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.Location = New System.Drawing.Point(0, 381)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(784, 80)
        Me.GroupBox3.TabIndex = 65
        Me.GroupBox3.TabStop = False
        '
        'btnApprovedAll
        '
        Me.btnApprovedAll.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApprovedAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApprovedAll.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnApprovedAll.ForeColor = System.Drawing.Color.White
        Me.btnApprovedAll.Location = New System.Drawing.Point(121, 21)
        Me.btnApprovedAll.Name = "btnApprovedAll"
        Me.btnApprovedAll.Size = New System.Drawing.Size(150, 30)
        Me.btnApprovedAll.TabIndex = 57
        Me.btnApprovedAll.TabStop = False
        Me.btnApprovedAll.Text = "2. Approved All"
        Me.btnApprovedAll.UseVisualStyleBackColor = False
        '
        'chbSelectAll
        '
        Me.chbSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbSelectAll.Location = New System.Drawing.Point(12, 352)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(120, 23)
        Me.chbSelectAll.TabIndex = 68
        Me.chbSelectAll.Text = "All"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'ColAll
        '
        Me.ColAll.HeaderText = "#"
        Me.ColAll.Name = "ColAll"
        Me.ColAll.ReadOnly = True
        Me.ColAll.Width = 40
        '
        'colApproved
        '
        Me.colApproved.DataPropertyName = "Approved"
        Me.colApproved.HeaderText = "Approved"
        Me.colApproved.Name = "colApproved"
        Me.colApproved.ReadOnly = True
        Me.colApproved.Width = 70
        '
        'colPasswd
        '
        Me.colPasswd.DataPropertyName = "Passwd"
        Me.colPasswd.HeaderText = "Password"
        Me.colPasswd.Name = "colPasswd"
        Me.colPasswd.ReadOnly = True
        Me.colPasswd.Width = 80
        '
        'colSalesNo
        '
        Me.colSalesNo.DataPropertyName = "SalesNo"
        Me.colSalesNo.HeaderText = "SalesNo"
        Me.colSalesNo.Name = "colSalesNo"
        Me.colSalesNo.ReadOnly = True
        '
        'colVistedDate
        '
        Me.colVistedDate.DataPropertyName = "visiteddate"
        Me.colVistedDate.HeaderText = "Visited Date"
        Me.colVistedDate.Name = "colVistedDate"
        Me.colVistedDate.ReadOnly = True
        '
        'colTime
        '
        Me.colTime.DataPropertyName = "Time"
        Me.colTime.HeaderText = "Time"
        Me.colTime.Name = "colTime"
        Me.colTime.ReadOnly = True
        Me.colTime.Width = 70
        '
        'colCustNo
        '
        Me.colCustNo.DataPropertyName = "CustNo"
        Me.colCustNo.HeaderText = "CustNo"
        Me.colCustNo.Name = "colCustNo"
        Me.colCustNo.ReadOnly = True
        '
        'colCustName
        '
        Me.colCustName.DataPropertyName = "CustName"
        Me.colCustName.HeaderText = "Customer Name"
        Me.colCustName.Name = "colCustName"
        Me.colCustName.ReadOnly = True
        Me.colCustName.Width = 200
        '
        'colDiscrepancy
        '
        Me.colDiscrepancy.DataPropertyName = "Discrepancy"
        Me.colDiscrepancy.HeaderText = "Distance [m]"
        Me.colDiscrepancy.Name = "colDiscrepancy"
        Me.colDiscrepancy.ReadOnly = True
        Me.colDiscrepancy.Width = 120
        '
        'colLatitude
        '
        Me.colLatitude.DataPropertyName = "Latitude"
        Me.colLatitude.HeaderText = "Latitude"
        Me.colLatitude.Name = "colLatitude"
        Me.colLatitude.ReadOnly = True
        Me.colLatitude.Width = 130
        '
        'colLongtitude
        '
        Me.colLongtitude.DataPropertyName = "Longtitude"
        Me.colLongtitude.HeaderText = "Longitude"
        Me.colLongtitude.Name = "colLongtitude"
        Me.colLongtitude.ReadOnly = True
        Me.colLongtitude.Width = 130
        '
        'ColDocType
        '
        Me.ColDocType.DataPropertyName = "DocType"
        Me.ColDocType.HeaderText = "Type"
        Me.ColDocType.Name = "ColDocType"
        Me.ColDocType.ReadOnly = True
        '
        'ColDocNo
        '
        Me.ColDocNo.DataPropertyName = "DocNo"
        Me.ColDocNo.HeaderText = "Document No."
        Me.ColDocNo.Name = "ColDocNo"
        Me.ColDocNo.ReadOnly = True
        Me.ColDocNo.Width = 150
        '
        'colAutoApproved
        '
        Me.colAutoApproved.DataPropertyName = "AutoApproved"
        Me.colAutoApproved.HeaderText = "Auto"
        Me.colAutoApproved.Name = "colAutoApproved"
        Me.colAutoApproved.ReadOnly = True
        Me.colAutoApproved.Width = 50
        '
        'colRemindNot
        '
        Me.colRemindNot.DataPropertyName = "Remind"
        Me.colRemindNot.HeaderText = "Do Not Remind"
        Me.colRemindNot.Name = "colRemindNot"
        Me.colRemindNot.ReadOnly = True
        Me.colRemindNot.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colRemindNot.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colRemindNot.Visible = False
        Me.colRemindNot.Width = 110
        '
        'colDate
        '
        Me.colDate.DataPropertyName = "Date"
        Me.colDate.HeaderText = "Date"
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        Me.colDate.Visible = False
        '
        'colSeq
        '
        Me.colSeq.DataPropertyName = "Seq"
        Me.colSeq.HeaderText = "Seq"
        Me.colSeq.Name = "colSeq"
        Me.colSeq.ReadOnly = True
        Me.colSeq.Visible = False
        '
        'frmGPSApproved
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.btnViewMap)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chbSelectAll)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.dgDetail)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGPSApproved"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GPS Approved"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnLookupSales As System.Windows.Forms.Button
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSalesDesc As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCustNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnLookupCustomer As System.Windows.Forms.Button
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents btnViewMap As System.Windows.Forms.Button
    Friend WithEvents btnViewData As System.Windows.Forms.Button
    Friend WithEvents dtTimeFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents chbNotApproved As System.Windows.Forms.CheckBox
    Friend WithEvents chbApproved As System.Windows.Forms.CheckBox
    Friend WithEvents dgDetail As System.Windows.Forms.DataGridView
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chbAllCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents chbAllSales As System.Windows.Forms.CheckBox
    Friend WithEvents chbSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnApprovedAll As System.Windows.Forms.Button
    Friend WithEvents ColAll As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colApproved As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colPasswd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVistedDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscrepancy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLatitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLongtitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAutoApproved As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colRemindNot As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSeq As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
