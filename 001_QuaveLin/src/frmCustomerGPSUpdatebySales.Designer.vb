<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerGPSUpdatebySales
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
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.btnUpdateGPS = New System.Windows.Forms.Button()
        Me.PanelBG = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.PanelGridHeader = New System.Windows.Forms.Panel()
        Me.chkUpdate = New System.Windows.Forms.CheckBox()
        Me.chkRemindNot = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelCustomer = New System.Windows.Forms.Panel()
        Me.btnViewMap = New System.Windows.Forms.Button()
        Me.chkAllSalesNo = New System.Windows.Forms.CheckBox()
        Me.btnLookupSales = New System.Windows.Forms.Button()
        Me.txtSalesNo = New System.Windows.Forms.TextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.lblSalesDesc = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.colUpdate = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colVistiedDate1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colShippingName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDiscrepancy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLatitude = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLongtitude = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemindNot = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colShippingNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSeq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelHeader.SuspendLayout()
        Me.PanelBG.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGridHeader.SuspendLayout()
        Me.PanelCustomer.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.AutoSize = True
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(414, 30)
        Me.XpCaption1.TabIndex = 42
        Me.XpCaption1.Text = "54. View and Update New Customer's GPS Location"
        '
        'PanelHeader
        '
        Me.PanelHeader.Controls.Add(Me.btnUpdateGPS)
        Me.PanelHeader.Controls.Add(Me.XpCaption1)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(994, 56)
        Me.PanelHeader.TabIndex = 46
        '
        'btnUpdateGPS
        '
        Me.btnUpdateGPS.BackColor = System.Drawing.Color.Red
        Me.btnUpdateGPS.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdateGPS.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnUpdateGPS.ForeColor = System.Drawing.Color.White
        Me.btnUpdateGPS.Location = New System.Drawing.Point(745, 12)
        Me.btnUpdateGPS.Name = "btnUpdateGPS"
        Me.btnUpdateGPS.Size = New System.Drawing.Size(237, 30)
        Me.btnUpdateGPS.TabIndex = 46
        Me.btnUpdateGPS.Text = "Update GPS Location To Customer"
        Me.btnUpdateGPS.UseVisualStyleBackColor = False
        '
        'PanelBG
        '
        Me.PanelBG.Controls.Add(Me.DataGridView1)
        Me.PanelBG.Controls.Add(Me.PanelGridHeader)
        Me.PanelBG.Controls.Add(Me.PanelCustomer)
        Me.PanelBG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBG.Location = New System.Drawing.Point(0, 56)
        Me.PanelBG.Name = "PanelBG"
        Me.PanelBG.Size = New System.Drawing.Size(994, 416)
        Me.PanelBG.TabIndex = 48
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUpdate, Me.colVistiedDate1, Me.colTime, Me.colCustNo, Me.colCustName, Me.colShippingName, Me.colDiscrepancy, Me.colLatitude, Me.colLongtitude, Me.colRemindNot, Me.colShippingNo, Me.colDate, Me.colSeq, Me.colSalesNo})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 109)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 30
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(994, 307)
        Me.DataGridView1.TabIndex = 2
        '
        'PanelGridHeader
        '
        Me.PanelGridHeader.BackColor = System.Drawing.Color.DarkGreen
        Me.PanelGridHeader.Controls.Add(Me.chkUpdate)
        Me.PanelGridHeader.Controls.Add(Me.chkRemindNot)
        Me.PanelGridHeader.Controls.Add(Me.Panel2)
        Me.PanelGridHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGridHeader.Location = New System.Drawing.Point(0, 89)
        Me.PanelGridHeader.Name = "PanelGridHeader"
        Me.PanelGridHeader.Size = New System.Drawing.Size(994, 20)
        Me.PanelGridHeader.TabIndex = 1
        '
        'chkUpdate
        '
        Me.chkUpdate.AutoSize = True
        Me.chkUpdate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkUpdate.ForeColor = System.Drawing.Color.White
        Me.chkUpdate.Location = New System.Drawing.Point(36, 2)
        Me.chkUpdate.Name = "chkUpdate"
        Me.chkUpdate.Size = New System.Drawing.Size(122, 17)
        Me.chkUpdate.TabIndex = 48
        Me.chkUpdate.Text = "Select All Update"
        Me.chkUpdate.UseVisualStyleBackColor = True
        '
        'chkRemindNot
        '
        Me.chkRemindNot.AutoSize = True
        Me.chkRemindNot.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkRemindNot.ForeColor = System.Drawing.Color.White
        Me.chkRemindNot.Location = New System.Drawing.Point(818, 2)
        Me.chkRemindNot.Name = "chkRemindNot"
        Me.chkRemindNot.Size = New System.Drawing.Size(164, 17)
        Me.chkRemindNot.TabIndex = 5
        Me.chkRemindNot.Text = "Select All Do Not Remind"
        Me.chkRemindNot.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(994, 1)
        Me.Panel2.TabIndex = 0
        '
        'PanelCustomer
        '
        Me.PanelCustomer.BackColor = System.Drawing.Color.LightGreen
        Me.PanelCustomer.Controls.Add(Me.btnViewMap)
        Me.PanelCustomer.Controls.Add(Me.chkAllSalesNo)
        Me.PanelCustomer.Controls.Add(Me.btnLookupSales)
        Me.PanelCustomer.Controls.Add(Me.txtSalesNo)
        Me.PanelCustomer.Controls.Add(Me.DateTimePicker2)
        Me.PanelCustomer.Controls.Add(Me.DateTimePicker1)
        Me.PanelCustomer.Controls.Add(Me.lblSalesDesc)
        Me.PanelCustomer.Controls.Add(Me.Label6)
        Me.PanelCustomer.Controls.Add(Me.Label1)
        Me.PanelCustomer.Controls.Add(Me.Label5)
        Me.PanelCustomer.Controls.Add(Me.Panel1)
        Me.PanelCustomer.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCustomer.Location = New System.Drawing.Point(0, 0)
        Me.PanelCustomer.Name = "PanelCustomer"
        Me.PanelCustomer.Size = New System.Drawing.Size(994, 89)
        Me.PanelCustomer.TabIndex = 0
        '
        'btnViewMap
        '
        Me.btnViewMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewMap.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.btnViewMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnViewMap.ForeColor = System.Drawing.Color.White
        Me.btnViewMap.Location = New System.Drawing.Point(536, 16)
        Me.btnViewMap.Name = "btnViewMap"
        Me.btnViewMap.Size = New System.Drawing.Size(112, 47)
        Me.btnViewMap.TabIndex = 54
        Me.btnViewMap.Text = "View Map"
        Me.btnViewMap.UseVisualStyleBackColor = False
        '
        'chkAllSalesNo
        '
        Me.chkAllSalesNo.AutoSize = True
        Me.chkAllSalesNo.Checked = True
        Me.chkAllSalesNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllSalesNo.Location = New System.Drawing.Point(441, 18)
        Me.chkAllSalesNo.Name = "chkAllSalesNo"
        Me.chkAllSalesNo.Size = New System.Drawing.Size(85, 17)
        Me.chkAllSalesNo.TabIndex = 53
        Me.chkAllSalesNo.Text = "All Salesman"
        Me.chkAllSalesNo.UseVisualStyleBackColor = True
        '
        'btnLookupSales
        '
        Me.btnLookupSales.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupSales.Location = New System.Drawing.Point(189, 15)
        Me.btnLookupSales.Name = "btnLookupSales"
        Me.btnLookupSales.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSales.TabIndex = 51
        Me.btnLookupSales.TabStop = False
        Me.btnLookupSales.UseVisualStyleBackColor = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(87, 16)
        Me.txtSalesNo.MaxLength = 10
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(100, 21)
        Me.txtSalesNo.TabIndex = 49
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "dd MMMM yyyy"
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(309, 43)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(141, 21)
        Me.DateTimePicker2.TabIndex = 4
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd MMMM yyyy"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(87, 43)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(141, 21)
        Me.DateTimePicker1.TabIndex = 3
        '
        'lblSalesDesc
        '
        Me.lblSalesDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSalesDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesDesc.Location = New System.Drawing.Point(213, 16)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(213, 20)
        Me.lblSalesDesc.TabIndex = 52
        Me.lblSalesDesc.Text = "lblSalesDesc"
        Me.lblSalesDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(234, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "To Date :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(20, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Salesman :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "From Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(994, 1)
        Me.Panel1.TabIndex = 48
        '
        'colUpdate
        '
        Me.colUpdate.HeaderText = "Update"
        Me.colUpdate.Name = "colUpdate"
        Me.colUpdate.Width = 80
        '
        'colVistiedDate1
        '
        Me.colVistiedDate1.DataPropertyName = "VistiedDate1"
        Me.colVistiedDate1.HeaderText = "Visited Date"
        Me.colVistiedDate1.Name = "colVistiedDate1"
        Me.colVistiedDate1.ReadOnly = True
        Me.colVistiedDate1.Width = 90
        '
        'colTime
        '
        Me.colTime.DataPropertyName = "Time"
        Me.colTime.HeaderText = "Visited Time"
        Me.colTime.Name = "colTime"
        Me.colTime.ReadOnly = True
        Me.colTime.Width = 90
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
        'colShippingName
        '
        Me.colShippingName.DataPropertyName = "BranchName"
        Me.colShippingName.HeaderText = "Shipping Description"
        Me.colShippingName.Name = "colShippingName"
        Me.colShippingName.ReadOnly = True
        Me.colShippingName.Width = 150
        '
        'colDiscrepancy
        '
        Me.colDiscrepancy.DataPropertyName = "Discrepancy"
        Me.colDiscrepancy.HeaderText = "ระยะห่างจุดเดิม ( km )"
        Me.colDiscrepancy.Name = "colDiscrepancy"
        Me.colDiscrepancy.ReadOnly = True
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
        'colRemindNot
        '
        Me.colRemindNot.DataPropertyName = "Remind1"
        Me.colRemindNot.HeaderText = "Do Not Remind"
        Me.colRemindNot.Name = "colRemindNot"
        Me.colRemindNot.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colRemindNot.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colRemindNot.Width = 110
        '
        'colShippingNo
        '
        Me.colShippingNo.DataPropertyName = "BranchNo"
        Me.colShippingNo.HeaderText = "ShippingNo"
        Me.colShippingNo.Name = "colShippingNo"
        Me.colShippingNo.ReadOnly = True
        Me.colShippingNo.Visible = False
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
        Me.colSeq.Visible = False
        '
        'colSalesNo
        '
        Me.colSalesNo.DataPropertyName = "SalesNo"
        Me.colSalesNo.HeaderText = "SalesNo"
        Me.colSalesNo.Name = "colSalesNo"
        Me.colSalesNo.Visible = False
        '
        'frmCustomerGPSUpdatebySales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 472)
        Me.Controls.Add(Me.PanelBG)
        Me.Controls.Add(Me.PanelHeader)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomerGPSUpdatebySales"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customer GPS Location Update"
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeader.PerformLayout()
        Me.PanelBG.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGridHeader.ResumeLayout(False)
        Me.PanelGridHeader.PerformLayout()
        Me.PanelCustomer.ResumeLayout(False)
        Me.PanelCustomer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents PanelBG As System.Windows.Forms.Panel
    Friend WithEvents PanelCustomer As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PanelGridHeader As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnUpdateGPS As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkRemindNot As System.Windows.Forms.CheckBox
    Friend WithEvents btnLookupSales As System.Windows.Forms.Button
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSalesDesc As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllSalesNo As System.Windows.Forms.CheckBox
    Friend WithEvents btnViewMap As System.Windows.Forms.Button
    Friend WithEvents colUpdate As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colVistiedDate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colShippingName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDiscrepancy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLatitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLongtitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemindNot As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colShippingNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
