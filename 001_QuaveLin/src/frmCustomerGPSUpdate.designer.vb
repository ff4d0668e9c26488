<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerGPSUpdate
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.btnUpdateGPS = New System.Windows.Forms.Button()
        Me.PanelBG = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.colVistiedDate1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLatitude = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLongtitude = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRemindNot = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelGridHeader = New System.Windows.Forms.Panel()
        Me.btnUpdateDoNotRemind = New System.Windows.Forms.Button()
        Me.chkRemindNot = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelCustomer = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNewLongtitude = New System.Windows.Forms.Label()
        Me.lblNewLatitude = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblLongtitude = New System.Windows.Forms.Label()
        Me.lblLatitude = New System.Windows.Forms.Label()
        Me.LabelLongtitude = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbShipping = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCustName = New System.Windows.Forms.Label()
        Me.btnLookupRefCustNo = New System.Windows.Forms.Button()
        Me.txtCustNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.PanelHeader.SuspendLayout()
        Me.PanelBG.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelGridHeader.SuspendLayout()
        Me.PanelCustomer.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(16, 12)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(231, 30)
        Me.XpCaption1.TabIndex = 42
        Me.XpCaption1.Text = "Customer GPS Location Update"
        '
        'PanelHeader
        '
        Me.PanelHeader.Controls.Add(Me.btnUpdateGPS)
        Me.PanelHeader.Controls.Add(Me.XpCaption1)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(865, 58)
        Me.PanelHeader.TabIndex = 46
        '
        'btnUpdateGPS
        '
        Me.btnUpdateGPS.BackColor = System.Drawing.Color.Red
        Me.btnUpdateGPS.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdateGPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnUpdateGPS.ForeColor = System.Drawing.Color.White
        Me.btnUpdateGPS.Location = New System.Drawing.Point(253, 12)
        Me.btnUpdateGPS.Name = "btnUpdateGPS"
        Me.btnUpdateGPS.Size = New System.Drawing.Size(253, 30)
        Me.btnUpdateGPS.TabIndex = 46
        Me.btnUpdateGPS.Text = "Update GPS Location To Customer"
        Me.btnUpdateGPS.UseVisualStyleBackColor = False
        '
        'PanelBG
        '
        Me.PanelBG.Controls.Add(Me.Panel3)
        Me.PanelBG.Controls.Add(Me.DataGridView1)
        Me.PanelBG.Controls.Add(Me.PanelGridHeader)
        Me.PanelBG.Controls.Add(Me.PanelCustomer)
        Me.PanelBG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBG.Location = New System.Drawing.Point(0, 58)
        Me.PanelBG.Name = "PanelBG"
        Me.PanelBG.Size = New System.Drawing.Size(865, 480)
        Me.PanelBG.TabIndex = 48
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 454)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(865, 26)
        Me.Panel3.TabIndex = 3
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colVistiedDate1, Me.colTime, Me.colLatitude, Me.colLongtitude, Me.colRemindNot, Me.colDate})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 193)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 30
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(865, 287)
        Me.DataGridView1.TabIndex = 2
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
        Me.colLongtitude.HeaderText = "Longtitude"
        Me.colLongtitude.Name = "colLongtitude"
        Me.colLongtitude.ReadOnly = True
        Me.colLongtitude.Width = 130
        '
        'colRemindNot
        '
        Me.colRemindNot.DataPropertyName = "Remind1"
        Me.colRemindNot.HeaderText = "Do not Remind"
        Me.colRemindNot.Name = "colRemindNot"
        Me.colRemindNot.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colRemindNot.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colRemindNot.Width = 150
        '
        'colDate
        '
        Me.colDate.DataPropertyName = "Date"
        Me.colDate.HeaderText = "Date"
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        Me.colDate.Visible = False
        '
        'PanelGridHeader
        '
        Me.PanelGridHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelGridHeader.Controls.Add(Me.btnUpdateDoNotRemind)
        Me.PanelGridHeader.Controls.Add(Me.chkRemindNot)
        Me.PanelGridHeader.Controls.Add(Me.DateTimePicker2)
        Me.PanelGridHeader.Controls.Add(Me.DateTimePicker1)
        Me.PanelGridHeader.Controls.Add(Me.Label6)
        Me.PanelGridHeader.Controls.Add(Me.Label5)
        Me.PanelGridHeader.Controls.Add(Me.Panel2)
        Me.PanelGridHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGridHeader.Location = New System.Drawing.Point(0, 154)
        Me.PanelGridHeader.Name = "PanelGridHeader"
        Me.PanelGridHeader.Size = New System.Drawing.Size(865, 39)
        Me.PanelGridHeader.TabIndex = 1
        '
        'btnUpdateDoNotRemind
        '
        Me.btnUpdateDoNotRemind.BackColor = System.Drawing.Color.Red
        Me.btnUpdateDoNotRemind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdateDoNotRemind.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnUpdateDoNotRemind.ForeColor = System.Drawing.Color.White
        Me.btnUpdateDoNotRemind.Location = New System.Drawing.Point(652, 4)
        Me.btnUpdateDoNotRemind.Name = "btnUpdateDoNotRemind"
        Me.btnUpdateDoNotRemind.Size = New System.Drawing.Size(209, 30)
        Me.btnUpdateDoNotRemind.TabIndex = 47
        Me.btnUpdateDoNotRemind.Text = "Update Do not Remind"
        Me.btnUpdateDoNotRemind.UseVisualStyleBackColor = False
        '
        'chkRemindNot
        '
        Me.chkRemindNot.AutoSize = True
        Me.chkRemindNot.Location = New System.Drawing.Point(474, 10)
        Me.chkRemindNot.Name = "chkRemindNot"
        Me.chkRemindNot.Size = New System.Drawing.Size(143, 17)
        Me.chkRemindNot.TabIndex = 5
        Me.chkRemindNot.Text = "Select All Do Not Remind"
        Me.chkRemindNot.UseVisualStyleBackColor = True
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(303, 8)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(141, 21)
        Me.DateTimePicker2.TabIndex = 4
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(81, 8)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(141, 21)
        Me.DateTimePicker1.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(228, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "To Date :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "From Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(865, 1)
        Me.Panel2.TabIndex = 0
        '
        'PanelCustomer
        '
        Me.PanelCustomer.BackColor = System.Drawing.SystemColors.Info
        Me.PanelCustomer.Controls.Add(Me.Panel1)
        Me.PanelCustomer.Controls.Add(Me.GroupBox2)
        Me.PanelCustomer.Controls.Add(Me.GroupBox1)
        Me.PanelCustomer.Controls.Add(Me.lblAddress)
        Me.PanelCustomer.Controls.Add(Me.Label3)
        Me.PanelCustomer.Controls.Add(Me.cmbShipping)
        Me.PanelCustomer.Controls.Add(Me.Label2)
        Me.PanelCustomer.Controls.Add(Me.lblCustName)
        Me.PanelCustomer.Controls.Add(Me.btnLookupRefCustNo)
        Me.PanelCustomer.Controls.Add(Me.txtCustNo)
        Me.PanelCustomer.Controls.Add(Me.Label1)
        Me.PanelCustomer.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelCustomer.Location = New System.Drawing.Point(0, 0)
        Me.PanelCustomer.Name = "PanelCustomer"
        Me.PanelCustomer.Size = New System.Drawing.Size(865, 154)
        Me.PanelCustomer.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(865, 1)
        Me.Panel1.TabIndex = 48
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblNewLongtitude)
        Me.GroupBox2.Controls.Add(Me.lblNewLatitude)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(446, 77)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 67)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Coordinate will be replaced"
        '
        'lblNewLongtitude
        '
        Me.lblNewLongtitude.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewLongtitude.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblNewLongtitude.Location = New System.Drawing.Point(80, 38)
        Me.lblNewLongtitude.Name = "lblNewLongtitude"
        Me.lblNewLongtitude.Size = New System.Drawing.Size(135, 20)
        Me.lblNewLongtitude.TabIndex = 43
        Me.lblNewLongtitude.Text = "lblNewLongtitude"
        Me.lblNewLongtitude.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNewLatitude
        '
        Me.lblNewLatitude.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewLatitude.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblNewLatitude.Location = New System.Drawing.Point(80, 16)
        Me.lblNewLatitude.Name = "lblNewLatitude"
        Me.lblNewLatitude.Size = New System.Drawing.Size(135, 20)
        Me.lblNewLatitude.TabIndex = 42
        Me.lblNewLatitude.Text = "lblNewLatitude"
        Me.lblNewLatitude.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Longtitude :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(9, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Latitude :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblLongtitude)
        Me.GroupBox1.Controls.Add(Me.lblLatitude)
        Me.GroupBox1.Controls.Add(Me.LabelLongtitude)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(446, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(266, 67)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Current Coordinate"
        '
        'lblLongtitude
        '
        Me.lblLongtitude.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLongtitude.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblLongtitude.Location = New System.Drawing.Point(80, 38)
        Me.lblLongtitude.Name = "lblLongtitude"
        Me.lblLongtitude.Size = New System.Drawing.Size(135, 20)
        Me.lblLongtitude.TabIndex = 43
        Me.lblLongtitude.Text = "lblLongtitude"
        Me.lblLongtitude.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLatitude
        '
        Me.lblLatitude.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLatitude.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblLatitude.Location = New System.Drawing.Point(80, 16)
        Me.lblLatitude.Name = "lblLatitude"
        Me.lblLatitude.Size = New System.Drawing.Size(135, 20)
        Me.lblLatitude.TabIndex = 42
        Me.lblLatitude.Text = "lblLatitude"
        Me.lblLatitude.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelLongtitude
        '
        Me.LabelLongtitude.Location = New System.Drawing.Point(6, 42)
        Me.LabelLongtitude.Name = "LabelLongtitude"
        Me.LabelLongtitude.Size = New System.Drawing.Size(68, 13)
        Me.LabelLongtitude.TabIndex = 2
        Me.LabelLongtitude.Text = "Longtitude :"
        Me.LabelLongtitude.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Latitude :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAddress
        '
        Me.lblAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAddress.Location = New System.Drawing.Point(68, 91)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(367, 49)
        Me.lblAddress.TabIndex = 45
        Me.lblAddress.Text = "lblSalesDesc"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Address :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbShipping
        '
        Me.cmbShipping.FormattingEnabled = True
        Me.cmbShipping.Location = New System.Drawing.Point(110, 59)
        Me.cmbShipping.Name = "cmbShipping"
        Me.cmbShipping.Size = New System.Drawing.Size(325, 21)
        Me.cmbShipping.TabIndex = 43
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Shipping Address :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCustName
        '
        Me.lblCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCustName.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblCustName.Location = New System.Drawing.Point(73, 35)
        Me.lblCustName.Name = "lblCustName"
        Me.lblCustName.Size = New System.Drawing.Size(362, 20)
        Me.lblCustName.TabIndex = 41
        Me.lblCustName.Text = "lblSalesDesc"
        Me.lblCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupRefCustNo
        '
        Me.btnLookupRefCustNo.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupRefCustNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupRefCustNo.Image = Global.QuaveLin.My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupRefCustNo.Location = New System.Drawing.Point(194, 10)
        Me.btnLookupRefCustNo.Name = "btnLookupRefCustNo"
        Me.btnLookupRefCustNo.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupRefCustNo.TabIndex = 40
        Me.btnLookupRefCustNo.TabStop = False
        Me.btnLookupRefCustNo.UseVisualStyleBackColor = False
        '
        'txtCustNo
        '
        Me.txtCustNo.BackColor = System.Drawing.Color.Pink
        Me.txtCustNo.Location = New System.Drawing.Point(73, 11)
        Me.txtCustNo.MaxLength = 15
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.Size = New System.Drawing.Size(115, 21)
        Me.txtCustNo.TabIndex = 1
        Me.txtCustNo.Text = "txtCustNo"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Customer :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmCustomerGPSUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(865, 538)
        Me.Controls.Add(Me.PanelBG)
        Me.Controls.Add(Me.PanelHeader)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomerGPSUpdate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customer GPS Location Update"
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelBG.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelGridHeader.ResumeLayout(False)
        Me.PanelGridHeader.PerformLayout()
        Me.PanelCustomer.ResumeLayout(False)
        Me.PanelCustomer.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents PanelBG As System.Windows.Forms.Panel
    Friend WithEvents PanelCustomer As System.Windows.Forms.Panel
    Friend WithEvents txtCustNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupRefCustNo As System.Windows.Forms.Button
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbShipping As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLongtitude As System.Windows.Forms.Label
    Friend WithEvents lblLatitude As System.Windows.Forms.Label
    Friend WithEvents LabelLongtitude As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNewLongtitude As System.Windows.Forms.Label
    Friend WithEvents lblNewLatitude As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PanelGridHeader As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnUpdateGPS As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkRemindNot As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpdateDoNotRemind As System.Windows.Forms.Button
    Friend WithEvents colVistiedDate1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLatitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLongtitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemindNot As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
