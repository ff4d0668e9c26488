<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainTripScheduleNew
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel_Detail = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage_View = New System.Windows.Forms.TabPage
        Me.labelVisitEveryDays_View = New System.Windows.Forms.Label
        Me.btnEdit_TripGroup = New System.Windows.Forms.Button
        Me.btnDelete_TripGroup = New System.Windows.Forms.Button
        Me.ScheduleGrid_View = New System.Windows.Forms.DataGridView
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColGroupName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VisitDateGrid_View = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage_ViewByDate = New System.Windows.Forms.TabPage
        Me.ViewDate_TripGroup = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colVistiDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column_Date = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage_Setting = New System.Windows.Forms.TabPage
        Me.Panel_Detail1 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtGroupCode = New System.Windows.Forms.TextBox
        Me.chkVisitEveryDays = New System.Windows.Forms.CheckBox
        Me.lbName = New System.Windows.Forms.Label
        Me.btnTripGroupLookup = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.GroupVisitDate = New System.Windows.Forms.GroupBox
        Me.VisitDateGrid_Setting = New System.Windows.Forms.DataGridView
        Me.DtpVisitDate = New System.Windows.Forms.DateTimePicker
        Me.btnAddVisitDate = New System.Windows.Forms.Button
        Me.btnDeletVisitDate = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnClear_All_Trip = New System.Windows.Forms.Button
        Me.lbSalesName = New System.Windows.Forms.Label
        Me.btnSalesLookup = New System.Windows.Forms.Button
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ColVisitDateGroup = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVisitDateDisplay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel_Detail.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_View.SuspendLayout()
        CType(Me.ScheduleGrid_View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VisitDateGrid_View, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_ViewByDate.SuspendLayout()
        CType(Me.ViewDate_TripGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Setting.SuspendLayout()
        Me.Panel_Detail1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupVisitDate.SuspendLayout()
        CType(Me.VisitDateGrid_Setting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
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
        Me.XpCaption1.Size = New System.Drawing.Size(784, 34)
        Me.XpCaption1.TabIndex = 7
        Me.XpCaption1.Text = "TRIP SCHEDULE"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Red
        Me.btnClose.Location = New System.Drawing.Point(681, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 40)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Panel_Detail
        '
        Me.Panel_Detail.Controls.Add(Me.TabControl1)
        Me.Panel_Detail.Controls.Add(Me.Panel2)
        Me.Panel_Detail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Detail.Location = New System.Drawing.Point(0, 34)
        Me.Panel_Detail.Name = "Panel_Detail"
        Me.Panel_Detail.Size = New System.Drawing.Size(784, 427)
        Me.Panel_Detail.TabIndex = 9
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage_View)
        Me.TabControl1.Controls.Add(Me.TabPage_ViewByDate)
        Me.TabControl1.Controls.Add(Me.TabPage_Setting)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(0, 60)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(784, 367)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 12
        '
        'TabPage_View
        '
        Me.TabPage_View.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage_View.Controls.Add(Me.labelVisitEveryDays_View)
        Me.TabPage_View.Controls.Add(Me.btnEdit_TripGroup)
        Me.TabPage_View.Controls.Add(Me.btnDelete_TripGroup)
        Me.TabPage_View.Controls.Add(Me.ScheduleGrid_View)
        Me.TabPage_View.Controls.Add(Me.VisitDateGrid_View)
        Me.TabPage_View.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_View.Name = "TabPage_View"
        Me.TabPage_View.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_View.Size = New System.Drawing.Size(776, 336)
        Me.TabPage_View.TabIndex = 1
        Me.TabPage_View.Text = "     View By Trip Group     "
        '
        'labelVisitEveryDays_View
        '
        Me.labelVisitEveryDays_View.AutoSize = True
        Me.labelVisitEveryDays_View.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.labelVisitEveryDays_View.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.labelVisitEveryDays_View.ForeColor = System.Drawing.Color.Red
        Me.labelVisitEveryDays_View.Location = New System.Drawing.Point(570, 6)
        Me.labelVisitEveryDays_View.Name = "labelVisitEveryDays_View"
        Me.labelVisitEveryDays_View.Size = New System.Drawing.Size(193, 24)
        Me.labelVisitEveryDays_View.TabIndex = 13
        Me.labelVisitEveryDays_View.Text = "No scheduled date."
        '
        'btnEdit_TripGroup
        '
        Me.btnEdit_TripGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit_TripGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit_TripGroup.Location = New System.Drawing.Point(405, 42)
        Me.btnEdit_TripGroup.Name = "btnEdit_TripGroup"
        Me.btnEdit_TripGroup.Size = New System.Drawing.Size(150, 30)
        Me.btnEdit_TripGroup.TabIndex = 12
        Me.btnEdit_TripGroup.Text = "Edit Trip Group"
        Me.btnEdit_TripGroup.UseVisualStyleBackColor = False
        '
        'btnDelete_TripGroup
        '
        Me.btnDelete_TripGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete_TripGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete_TripGroup.Location = New System.Drawing.Point(405, 6)
        Me.btnDelete_TripGroup.Name = "btnDelete_TripGroup"
        Me.btnDelete_TripGroup.Size = New System.Drawing.Size(150, 30)
        Me.btnDelete_TripGroup.TabIndex = 10
        Me.btnDelete_TripGroup.Text = "Delete Trip Group"
        Me.btnDelete_TripGroup.UseVisualStyleBackColor = False
        '
        'ScheduleGrid_View
        '
        Me.ScheduleGrid_View.AllowUserToAddRows = False
        Me.ScheduleGrid_View.AllowUserToDeleteRows = False
        Me.ScheduleGrid_View.AllowUserToResizeRows = False
        Me.ScheduleGrid_View.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ScheduleGrid_View.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ScheduleGrid_View.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesNo, Me.ColGroupCode, Me.ColGroupName})
        Me.ScheduleGrid_View.Location = New System.Drawing.Point(3, 3)
        Me.ScheduleGrid_View.MultiSelect = False
        Me.ScheduleGrid_View.Name = "ScheduleGrid_View"
        Me.ScheduleGrid_View.ReadOnly = True
        Me.ScheduleGrid_View.RowHeadersVisible = False
        Me.ScheduleGrid_View.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ScheduleGrid_View.ShowEditingIcon = False
        Me.ScheduleGrid_View.Size = New System.Drawing.Size(396, 330)
        Me.ScheduleGrid_View.TabIndex = 9
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "SalesNo"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        Me.ColSalesNo.Visible = False
        Me.ColSalesNo.Width = 60
        '
        'ColGroupCode
        '
        Me.ColGroupCode.DataPropertyName = "GroupCode"
        Me.ColGroupCode.HeaderText = "Trip Group Code"
        Me.ColGroupCode.Name = "ColGroupCode"
        Me.ColGroupCode.ReadOnly = True
        Me.ColGroupCode.Width = 120
        '
        'ColGroupName
        '
        Me.ColGroupName.DataPropertyName = "GroupName"
        Me.ColGroupName.HeaderText = "Trip Group Name"
        Me.ColGroupName.Name = "ColGroupName"
        Me.ColGroupName.ReadOnly = True
        Me.ColGroupName.Width = 250
        '
        'VisitDateGrid_View
        '
        Me.VisitDateGrid_View.AllowUserToAddRows = False
        Me.VisitDateGrid_View.AllowUserToDeleteRows = False
        Me.VisitDateGrid_View.AllowUserToResizeRows = False
        Me.VisitDateGrid_View.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.VisitDateGrid_View.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.VisitDateGrid_View.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VisitDateGrid_View.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.VisitDateGrid_View.Location = New System.Drawing.Point(575, 41)
        Me.VisitDateGrid_View.MultiSelect = False
        Me.VisitDateGrid_View.Name = "VisitDateGrid_View"
        Me.VisitDateGrid_View.ReadOnly = True
        Me.VisitDateGrid_View.RowHeadersVisible = False
        Me.VisitDateGrid_View.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.VisitDateGrid_View.Size = New System.Drawing.Size(160, 292)
        Me.VisitDateGrid_View.TabIndex = 4
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "VisitDate"
        Me.DataGridViewTextBoxColumn1.HeaderText = "VisitDate"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "VisitDateDisplay"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn2.HeaderText = "Visited Date Plan"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 130
        '
        'TabPage_ViewByDate
        '
        Me.TabPage_ViewByDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage_ViewByDate.Controls.Add(Me.ViewDate_TripGroup)
        Me.TabPage_ViewByDate.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_ViewByDate.Name = "TabPage_ViewByDate"
        Me.TabPage_ViewByDate.Size = New System.Drawing.Size(776, 336)
        Me.TabPage_ViewByDate.TabIndex = 2
        Me.TabPage_ViewByDate.Text = "     View By Date     "
        '
        'ViewDate_TripGroup
        '
        Me.ViewDate_TripGroup.AllowUserToAddRows = False
        Me.ViewDate_TripGroup.AllowUserToDeleteRows = False
        Me.ViewDate_TripGroup.AllowUserToResizeRows = False
        Me.ViewDate_TripGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ViewDate_TripGroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ViewDate_TripGroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.colVistiDate, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.Column_Date})
        Me.ViewDate_TripGroup.Location = New System.Drawing.Point(3, 3)
        Me.ViewDate_TripGroup.MultiSelect = False
        Me.ViewDate_TripGroup.Name = "ViewDate_TripGroup"
        Me.ViewDate_TripGroup.ReadOnly = True
        Me.ViewDate_TripGroup.RowHeadersVisible = False
        Me.ViewDate_TripGroup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ViewDate_TripGroup.ShowEditingIcon = False
        Me.ViewDate_TripGroup.Size = New System.Drawing.Size(641, 330)
        Me.ViewDate_TripGroup.TabIndex = 16
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn5.HeaderText = "SalesNo"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'colVistiDate
        '
        Me.colVistiDate.DataPropertyName = "VisitDate"
        Me.colVistiDate.HeaderText = "Visited Date"
        Me.colVistiDate.Name = "colVistiDate"
        Me.colVistiDate.ReadOnly = True
        Me.colVistiDate.Width = 120
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "GroupCode"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Trip Group Code"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 120
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "GroupName"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Trip Group Name"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 250
        '
        'Column_Date
        '
        Me.Column_Date.DataPropertyName = "VisitDateDisplay"
        Me.Column_Date.HeaderText = "Visited Date"
        Me.Column_Date.Name = "Column_Date"
        Me.Column_Date.ReadOnly = True
        Me.Column_Date.Width = 120
        '
        'TabPage_Setting
        '
        Me.TabPage_Setting.Controls.Add(Me.Panel_Detail1)
        Me.TabPage_Setting.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Setting.Name = "TabPage_Setting"
        Me.TabPage_Setting.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Setting.Size = New System.Drawing.Size(776, 336)
        Me.TabPage_Setting.TabIndex = 0
        Me.TabPage_Setting.Text = "     Setting     "
        Me.TabPage_Setting.UseVisualStyleBackColor = True
        '
        'Panel_Detail1
        '
        Me.Panel_Detail1.BackColor = System.Drawing.Color.MistyRose
        Me.Panel_Detail1.Controls.Add(Me.Panel1)
        Me.Panel_Detail1.Controls.Add(Me.Panel4)
        Me.Panel_Detail1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Detail1.Location = New System.Drawing.Point(3, 3)
        Me.Panel_Detail1.Name = "Panel_Detail1"
        Me.Panel_Detail1.Size = New System.Drawing.Size(770, 330)
        Me.Panel_Detail1.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.MistyRose
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtGroupCode)
        Me.Panel1.Controls.Add(Me.chkVisitEveryDays)
        Me.Panel1.Controls.Add(Me.lbName)
        Me.Panel1.Controls.Add(Me.btnTripGroupLookup)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(764, 50)
        Me.Panel1.TabIndex = 14
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.Green
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(661, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 40)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Trip Group"
        '
        'txtGroupCode
        '
        Me.txtGroupCode.BackColor = System.Drawing.Color.Pink
        Me.txtGroupCode.Location = New System.Drawing.Point(70, 13)
        Me.txtGroupCode.MaxLength = 5
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Size = New System.Drawing.Size(116, 21)
        Me.txtGroupCode.TabIndex = 5
        Me.txtGroupCode.Text = "txtCode"
        '
        'chkVisitEveryDays
        '
        Me.chkVisitEveryDays.AutoSize = True
        Me.chkVisitEveryDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkVisitEveryDays.Location = New System.Drawing.Point(510, 14)
        Me.chkVisitEveryDays.Name = "chkVisitEveryDays"
        Me.chkVisitEveryDays.Size = New System.Drawing.Size(144, 20)
        Me.chkVisitEveryDays.TabIndex = 8
        Me.chkVisitEveryDays.Text = "No scheduled date."
        Me.chkVisitEveryDays.UseVisualStyleBackColor = True
        '
        'lbName
        '
        Me.lbName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbName.Location = New System.Drawing.Point(226, 13)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(276, 23)
        Me.lbName.TabIndex = 7
        Me.lbName.Text = "lbName"
        Me.lbName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnTripGroupLookup
        '
        Me.btnTripGroupLookup.BackColor = System.Drawing.SystemColors.Control
        Me.btnTripGroupLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTripGroupLookup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnTripGroupLookup.Location = New System.Drawing.Point(194, 12)
        Me.btnTripGroupLookup.Name = "btnTripGroupLookup"
        Me.btnTripGroupLookup.Size = New System.Drawing.Size(26, 25)
        Me.btnTripGroupLookup.TabIndex = 6
        Me.btnTripGroupLookup.TabStop = False
        Me.btnTripGroupLookup.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.MistyRose
        Me.Panel4.Controls.Add(Me.GroupVisitDate)
        Me.Panel4.Location = New System.Drawing.Point(3, 57)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(764, 268)
        Me.Panel4.TabIndex = 13
        '
        'GroupVisitDate
        '
        Me.GroupVisitDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupVisitDate.BackColor = System.Drawing.Color.MistyRose
        Me.GroupVisitDate.Controls.Add(Me.VisitDateGrid_Setting)
        Me.GroupVisitDate.Controls.Add(Me.DtpVisitDate)
        Me.GroupVisitDate.Controls.Add(Me.btnAddVisitDate)
        Me.GroupVisitDate.Controls.Add(Me.btnDeletVisitDate)
        Me.GroupVisitDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupVisitDate.Location = New System.Drawing.Point(3, 3)
        Me.GroupVisitDate.Name = "GroupVisitDate"
        Me.GroupVisitDate.Size = New System.Drawing.Size(286, 261)
        Me.GroupVisitDate.TabIndex = 12
        Me.GroupVisitDate.TabStop = False
        Me.GroupVisitDate.Text = " Visit Date Plan"
        '
        'VisitDateGrid_Setting
        '
        Me.VisitDateGrid_Setting.AllowUserToAddRows = False
        Me.VisitDateGrid_Setting.AllowUserToDeleteRows = False
        Me.VisitDateGrid_Setting.AllowUserToResizeRows = False
        Me.VisitDateGrid_Setting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.VisitDateGrid_Setting.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.VisitDateGrid_Setting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VisitDateGrid_Setting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColVisitDateGroup, Me.ColVisitDateDisplay})
        Me.VisitDateGrid_Setting.Location = New System.Drawing.Point(7, 50)
        Me.VisitDateGrid_Setting.MultiSelect = False
        Me.VisitDateGrid_Setting.Name = "VisitDateGrid_Setting"
        Me.VisitDateGrid_Setting.ReadOnly = True
        Me.VisitDateGrid_Setting.RowHeadersVisible = False
        Me.VisitDateGrid_Setting.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.VisitDateGrid_Setting.Size = New System.Drawing.Size(163, 205)
        Me.VisitDateGrid_Setting.TabIndex = 3
        '
        'DtpVisitDate
        '
        Me.DtpVisitDate.CustomFormat = "dd MMMM yyyy"
        Me.DtpVisitDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DtpVisitDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpVisitDate.Location = New System.Drawing.Point(7, 22)
        Me.DtpVisitDate.Name = "DtpVisitDate"
        Me.DtpVisitDate.Size = New System.Drawing.Size(163, 21)
        Me.DtpVisitDate.TabIndex = 0
        '
        'btnAddVisitDate
        '
        Me.btnAddVisitDate.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddVisitDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddVisitDate.Location = New System.Drawing.Point(176, 22)
        Me.btnAddVisitDate.Name = "btnAddVisitDate"
        Me.btnAddVisitDate.Size = New System.Drawing.Size(100, 30)
        Me.btnAddVisitDate.TabIndex = 1
        Me.btnAddVisitDate.Text = "Add"
        Me.btnAddVisitDate.UseVisualStyleBackColor = False
        '
        'btnDeletVisitDate
        '
        Me.btnDeletVisitDate.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeletVisitDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeletVisitDate.Location = New System.Drawing.Point(176, 57)
        Me.btnDeletVisitDate.Name = "btnDeletVisitDate"
        Me.btnDeletVisitDate.Size = New System.Drawing.Size(100, 30)
        Me.btnDeletVisitDate.TabIndex = 2
        Me.btnDeletVisitDate.Text = "Remove"
        Me.btnDeletVisitDate.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.Controls.Add(Me.btnClear_All_Trip)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.lbSalesName)
        Me.Panel2.Controls.Add(Me.btnSalesLookup)
        Me.Panel2.Controls.Add(Me.txtSalesNo)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(784, 60)
        Me.Panel2.TabIndex = 10
        '
        'btnClear_All_Trip
        '
        Me.btnClear_All_Trip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear_All_Trip.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear_All_Trip.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear_All_Trip.ForeColor = System.Drawing.Color.Red
        Me.btnClear_All_Trip.Location = New System.Drawing.Point(519, 15)
        Me.btnClear_All_Trip.Name = "btnClear_All_Trip"
        Me.btnClear_All_Trip.Size = New System.Drawing.Size(120, 30)
        Me.btnClear_All_Trip.TabIndex = 11
        Me.btnClear_All_Trip.Text = "Clear All Trip"
        Me.btnClear_All_Trip.UseVisualStyleBackColor = False
        '
        'lbSalesName
        '
        Me.lbSalesName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbSalesName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbSalesName.Location = New System.Drawing.Point(209, 19)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(304, 23)
        Me.lbSalesName.TabIndex = 6
        Me.lbSalesName.Text = "lbSalesName"
        Me.lbSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSalesLookup
        '
        Me.btnSalesLookup.BackColor = System.Drawing.SystemColors.Control
        Me.btnSalesLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalesLookup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSalesLookup.Location = New System.Drawing.Point(177, 18)
        Me.btnSalesLookup.Name = "btnSalesLookup"
        Me.btnSalesLookup.Size = New System.Drawing.Size(26, 25)
        Me.btnSalesLookup.TabIndex = 5
        Me.btnSalesLookup.TabStop = False
        Me.btnSalesLookup.UseVisualStyleBackColor = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(71, 20)
        Me.txtSalesNo.MaxLength = 6
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(100, 21)
        Me.txtSalesNo.TabIndex = 4
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Salesman"
        '
        'ColVisitDateGroup
        '
        Me.ColVisitDateGroup.DataPropertyName = "VisitDate"
        Me.ColVisitDateGroup.HeaderText = "VisitDate"
        Me.ColVisitDateGroup.Name = "ColVisitDateGroup"
        Me.ColVisitDateGroup.ReadOnly = True
        Me.ColVisitDateGroup.Visible = False
        '
        'ColVisitDateDisplay
        '
        Me.ColVisitDateDisplay.DataPropertyName = "VisitDateDisplay"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColVisitDateDisplay.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColVisitDateDisplay.HeaderText = "Visit Date"
        Me.ColVisitDateDisplay.Name = "ColVisitDateDisplay"
        Me.ColVisitDateDisplay.ReadOnly = True
        Me.ColVisitDateDisplay.Width = 120
        '
        'frmMaintainTripScheduleNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.Panel_Detail)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaintainTripScheduleNew"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Maintain Trip Schedule"
        Me.Panel_Detail.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_View.ResumeLayout(False)
        Me.TabPage_View.PerformLayout()
        CType(Me.ScheduleGrid_View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VisitDateGrid_View, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_ViewByDate.ResumeLayout(False)
        CType(Me.ViewDate_TripGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Setting.ResumeLayout(False)
        Me.Panel_Detail1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.GroupVisitDate.ResumeLayout(False)
        CType(Me.VisitDateGrid_Setting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents Panel_Detail As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbSalesName As System.Windows.Forms.Label
    Friend WithEvents btnSalesLookup As System.Windows.Forms.Button
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents Panel_Detail1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnTripGroupLookup As System.Windows.Forms.Button
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupVisitDate As System.Windows.Forms.GroupBox
    Friend WithEvents VisitDateGrid_Setting As System.Windows.Forms.DataGridView
    Friend WithEvents DtpVisitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnAddVisitDate As System.Windows.Forms.Button
    Friend WithEvents btnDeletVisitDate As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkVisitEveryDays As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Setting As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_View As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents VisitDateGrid_View As System.Windows.Forms.DataGridView
    Friend WithEvents ScheduleGrid_View As System.Windows.Forms.DataGridView
    Friend WithEvents btnDelete_TripGroup As System.Windows.Forms.Button
    Friend WithEvents btnEdit_TripGroup As System.Windows.Forms.Button
    Friend WithEvents labelVisitEveryDays_View As System.Windows.Forms.Label
    Friend WithEvents btnClear_All_Trip As System.Windows.Forms.Button
    Friend WithEvents TabPage_ViewByDate As System.Windows.Forms.TabPage
    Friend WithEvents ViewDate_TripGroup As System.Windows.Forms.DataGridView
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGroupName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVistiDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_Date As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVisitDateGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVisitDateDisplay As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
