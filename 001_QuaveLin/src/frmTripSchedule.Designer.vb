<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTripSchedule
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTripSchedule))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.DtpVisitDate = New System.Windows.Forms.DateTimePicker()
        Me.GroupVisitDate = New System.Windows.Forms.GroupBox()
        Me.VisitDateGrid = New System.Windows.Forms.DataGridView()
        Me.ColVisitDateGroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColVisitDateDisplay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddVisitDate = New System.Windows.Forms.Button()
        Me.btnDeletVisitDate = New System.Windows.Forms.Button()
        Me.GroupSales = New System.Windows.Forms.GroupBox()
        Me.lbSalesName = New System.Windows.Forms.Label()
        Me.btnSalesLookup = New System.Windows.Forms.Button()
        Me.txtSalesNo = New System.Windows.Forms.TextBox()
        Me.GroupTripGroup = New System.Windows.Forms.GroupBox()
        Me.ScheduleGrid = New System.Windows.Forms.DataGridView()
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGroupName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColVisitDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDeleteCustomer = New System.Windows.Forms.Button()
        Me.btnAddCustomer = New System.Windows.Forms.Button()
        Me.btnTripGroupLookup = New System.Windows.Forms.Button()
        Me.lbName = New System.Windows.Forms.Label()
        Me.txtGroupCode = New System.Windows.Forms.TextBox()
        Me.GroupCustomer = New System.Windows.Forms.GroupBox()
        Me.btnUpdateSeq = New System.Windows.Forms.Button()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.dgCustomer = New System.Windows.Forms.DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCustName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTripGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupVisitDate.SuspendLayout()
        CType(Me.VisitDateGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupSales.SuspendLayout()
        Me.GroupTripGroup.SuspendLayout()
        CType(Me.ScheduleGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupCustomer.SuspendLayout()
        CType(Me.dgCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'DtpVisitDate
        '
        Me.DtpVisitDate.CustomFormat = "dd MMMM yyyy"
        Me.DtpVisitDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DtpVisitDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpVisitDate.Location = New System.Drawing.Point(6, 19)
        Me.DtpVisitDate.Name = "DtpVisitDate"
        Me.DtpVisitDate.Size = New System.Drawing.Size(130, 21)
        Me.DtpVisitDate.TabIndex = 0
        '
        'GroupVisitDate
        '
        Me.GroupVisitDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupVisitDate.Controls.Add(Me.VisitDateGrid)
        Me.GroupVisitDate.Controls.Add(Me.DtpVisitDate)
        Me.GroupVisitDate.Controls.Add(Me.btnAddVisitDate)
        Me.GroupVisitDate.Controls.Add(Me.btnDeletVisitDate)
        Me.GroupVisitDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupVisitDate.Location = New System.Drawing.Point(12, 107)
        Me.GroupVisitDate.Name = "GroupVisitDate"
        Me.GroupVisitDate.Size = New System.Drawing.Size(210, 453)
        Me.GroupVisitDate.TabIndex = 1
        Me.GroupVisitDate.TabStop = False
        Me.GroupVisitDate.Text = " Visit Date "
        '
        'VisitDateGrid
        '
        Me.VisitDateGrid.AllowUserToAddRows = False
        Me.VisitDateGrid.AllowUserToDeleteRows = False
        Me.VisitDateGrid.AllowUserToResizeRows = False
        Me.VisitDateGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.VisitDateGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.VisitDateGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VisitDateGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColVisitDateGroup, Me.ColVisitDateDisplay})
        Me.VisitDateGrid.Location = New System.Drawing.Point(6, 45)
        Me.VisitDateGrid.MultiSelect = False
        Me.VisitDateGrid.Name = "VisitDateGrid"
        Me.VisitDateGrid.ReadOnly = True
        Me.VisitDateGrid.RowHeadersVisible = False
        Me.VisitDateGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.VisitDateGrid.Size = New System.Drawing.Size(130, 402)
        Me.VisitDateGrid.TabIndex = 3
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColVisitDateDisplay.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColVisitDateDisplay.HeaderText = "Visit Date"
        Me.ColVisitDateDisplay.Name = "ColVisitDateDisplay"
        Me.ColVisitDateDisplay.ReadOnly = True
        '
        'btnAddVisitDate
        '
        Me.btnAddVisitDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddVisitDate.Location = New System.Drawing.Point(142, 18)
        Me.btnAddVisitDate.Name = "btnAddVisitDate"
        Me.btnAddVisitDate.Size = New System.Drawing.Size(60, 24)
        Me.btnAddVisitDate.TabIndex = 1
        Me.btnAddVisitDate.Text = "Add"
        '
        'btnDeletVisitDate
        '
        Me.btnDeletVisitDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeletVisitDate.Location = New System.Drawing.Point(142, 48)
        Me.btnDeletVisitDate.Name = "btnDeletVisitDate"
        Me.btnDeletVisitDate.Size = New System.Drawing.Size(60, 24)
        Me.btnDeletVisitDate.TabIndex = 2
        Me.btnDeletVisitDate.Text = "Delete"
        '
        'GroupSales
        '
        Me.GroupSales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupSales.Controls.Add(Me.lbSalesName)
        Me.GroupSales.Controls.Add(Me.btnSalesLookup)
        Me.GroupSales.Controls.Add(Me.txtSalesNo)
        Me.GroupSales.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupSales.Location = New System.Drawing.Point(12, 36)
        Me.GroupSales.Name = "GroupSales"
        Me.GroupSales.Size = New System.Drawing.Size(688, 65)
        Me.GroupSales.TabIndex = 0
        Me.GroupSales.TabStop = False
        Me.GroupSales.Text = "Salesman"
        '
        'lbSalesName
        '
        Me.lbSalesName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbSalesName.Location = New System.Drawing.Point(163, 27)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(298, 20)
        Me.lbSalesName.TabIndex = 3
        Me.lbSalesName.Text = "lbSalesName"
        Me.lbSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSalesLookup
        '
        Me.btnSalesLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalesLookup.ImageIndex = 0
        Me.btnSalesLookup.ImageList = Me.ImageList1
        Me.btnSalesLookup.Location = New System.Drawing.Point(135, 26)
        Me.btnSalesLookup.Name = "btnSalesLookup"
        Me.btnSalesLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnSalesLookup.TabIndex = 2
        Me.btnSalesLookup.TabStop = False
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Location = New System.Drawing.Point(29, 28)
        Me.txtSalesNo.MaxLength = 6
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(100, 21)
        Me.txtSalesNo.TabIndex = 1
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'GroupTripGroup
        '
        Me.GroupTripGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupTripGroup.Controls.Add(Me.ScheduleGrid)
        Me.GroupTripGroup.Controls.Add(Me.btnDeleteCustomer)
        Me.GroupTripGroup.Controls.Add(Me.btnAddCustomer)
        Me.GroupTripGroup.Controls.Add(Me.btnTripGroupLookup)
        Me.GroupTripGroup.Controls.Add(Me.lbName)
        Me.GroupTripGroup.Controls.Add(Me.txtGroupCode)
        Me.GroupTripGroup.Location = New System.Drawing.Point(3, 3)
        Me.GroupTripGroup.Name = "GroupTripGroup"
        Me.GroupTripGroup.Size = New System.Drawing.Size(466, 126)
        Me.GroupTripGroup.TabIndex = 2
        Me.GroupTripGroup.TabStop = False
        Me.GroupTripGroup.Text = "Trip Group"
        '
        'ScheduleGrid
        '
        Me.ScheduleGrid.AllowUserToAddRows = False
        Me.ScheduleGrid.AllowUserToDeleteRows = False
        Me.ScheduleGrid.AllowUserToResizeRows = False
        Me.ScheduleGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ScheduleGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ScheduleGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesNo, Me.ColGroupCode, Me.ColGroupName, Me.ColVisitDate})
        Me.ScheduleGrid.Location = New System.Drawing.Point(6, 45)
        Me.ScheduleGrid.MultiSelect = False
        Me.ScheduleGrid.Name = "ScheduleGrid"
        Me.ScheduleGrid.ReadOnly = True
        Me.ScheduleGrid.RowHeadersVisible = False
        Me.ScheduleGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ScheduleGrid.ShowEditingIcon = False
        Me.ScheduleGrid.Size = New System.Drawing.Size(374, 75)
        Me.ScheduleGrid.TabIndex = 8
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
        Me.ColGroupCode.Width = 110
        '
        'ColGroupName
        '
        Me.ColGroupName.DataPropertyName = "GroupName"
        Me.ColGroupName.HeaderText = "Trip Group Name"
        Me.ColGroupName.Name = "ColGroupName"
        Me.ColGroupName.ReadOnly = True
        Me.ColGroupName.Width = 240
        '
        'ColVisitDate
        '
        Me.ColVisitDate.DataPropertyName = "VisitDate"
        Me.ColVisitDate.HeaderText = "VisitDate"
        Me.ColVisitDate.Name = "ColVisitDate"
        Me.ColVisitDate.ReadOnly = True
        Me.ColVisitDate.Visible = False
        '
        'btnDeleteCustomer
        '
        Me.btnDeleteCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteCustomer.Location = New System.Drawing.Point(386, 46)
        Me.btnDeleteCustomer.Name = "btnDeleteCustomer"
        Me.btnDeleteCustomer.Size = New System.Drawing.Size(70, 24)
        Me.btnDeleteCustomer.TabIndex = 6
        Me.btnDeleteCustomer.Text = "Delete"
        '
        'btnAddCustomer
        '
        Me.btnAddCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddCustomer.Location = New System.Drawing.Point(386, 17)
        Me.btnAddCustomer.Name = "btnAddCustomer"
        Me.btnAddCustomer.Size = New System.Drawing.Size(70, 24)
        Me.btnAddCustomer.TabIndex = 5
        Me.btnAddCustomer.Text = "Add"
        '
        'btnTripGroupLookup
        '
        Me.btnTripGroupLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTripGroupLookup.ImageIndex = 0
        Me.btnTripGroupLookup.ImageList = Me.ImageList1
        Me.btnTripGroupLookup.Location = New System.Drawing.Point(112, 18)
        Me.btnTripGroupLookup.Name = "btnTripGroupLookup"
        Me.btnTripGroupLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnTripGroupLookup.TabIndex = 3
        Me.btnTripGroupLookup.TabStop = False
        '
        'lbName
        '
        Me.lbName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbName.Location = New System.Drawing.Point(140, 19)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(240, 20)
        Me.lbName.TabIndex = 4
        Me.lbName.Text = "lbName"
        Me.lbName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGroupCode
        '
        Me.txtGroupCode.BackColor = System.Drawing.Color.Pink
        Me.txtGroupCode.Location = New System.Drawing.Point(6, 19)
        Me.txtGroupCode.MaxLength = 5
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.txtGroupCode.TabIndex = 2
        Me.txtGroupCode.Text = "txtCode"
        '
        'GroupCustomer
        '
        Me.GroupCustomer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupCustomer.Controls.Add(Me.btnUpdateSeq)
        Me.GroupCustomer.Controls.Add(Me.btnMoveUp)
        Me.GroupCustomer.Controls.Add(Me.btnMoveDown)
        Me.GroupCustomer.Controls.Add(Me.dgCustomer)
        Me.GroupCustomer.Location = New System.Drawing.Point(3, 3)
        Me.GroupCustomer.Name = "GroupCustomer"
        Me.GroupCustomer.Size = New System.Drawing.Size(466, 311)
        Me.GroupCustomer.TabIndex = 3
        Me.GroupCustomer.TabStop = False
        Me.GroupCustomer.Text = "Customer List"
        '
        'btnUpdateSeq
        '
        Me.btnUpdateSeq.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateSeq.Location = New System.Drawing.Point(386, 265)
        Me.btnUpdateSeq.Name = "btnUpdateSeq"
        Me.btnUpdateSeq.Size = New System.Drawing.Size(70, 40)
        Me.btnUpdateSeq.TabIndex = 12
        Me.btnUpdateSeq.Text = "Update"
        Me.btnUpdateSeq.UseVisualStyleBackColor = True
        '
        'btnMoveUp
        '
        Me.btnMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMoveUp.Location = New System.Drawing.Point(386, 19)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(70, 24)
        Me.btnMoveUp.TabIndex = 10
        Me.btnMoveUp.Text = "Move Up"
        '
        'btnMoveDown
        '
        Me.btnMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMoveDown.Location = New System.Drawing.Point(386, 48)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(70, 24)
        Me.btnMoveDown.TabIndex = 11
        Me.btnMoveDown.Text = "Move Down"
        '
        'dgCustomer
        '
        Me.dgCustomer.AllowUserToAddRows = False
        Me.dgCustomer.AllowUserToDeleteRows = False
        Me.dgCustomer.AllowUserToResizeRows = False
        Me.dgCustomer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgCustomer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCustomer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSeq, Me.ColCustNo, Me.ColCustName, Me.colTripGroupCode})
        Me.dgCustomer.Location = New System.Drawing.Point(6, 19)
        Me.dgCustomer.MultiSelect = False
        Me.dgCustomer.Name = "dgCustomer"
        Me.dgCustomer.ReadOnly = True
        Me.dgCustomer.RowHeadersVisible = False
        Me.dgCustomer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCustomer.ShowEditingIcon = False
        Me.dgCustomer.Size = New System.Drawing.Size(374, 286)
        Me.dgCustomer.TabIndex = 9
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(228, 107)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupTripGroup)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupCustomer)
        Me.SplitContainer1.Size = New System.Drawing.Size(472, 453)
        Me.SplitContainer1.SplitterDistance = 132
        Me.SplitContainer1.TabIndex = 4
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
        Me.XpCaption1.Size = New System.Drawing.Size(712, 30)
        Me.XpCaption1.TabIndex = 6
        Me.XpCaption1.Text = "TRIP SCHEDULE"
        '
        'ColSeq
        '
        Me.ColSeq.DataPropertyName = "SeqNo"
        Me.ColSeq.HeaderText = "Sequence"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Width = 60
        '
        'ColCustNo
        '
        Me.ColCustNo.DataPropertyName = "CustNo"
        Me.ColCustNo.HeaderText = "Customer"
        Me.ColCustNo.Name = "ColCustNo"
        Me.ColCustNo.ReadOnly = True
        '
        'ColCustName
        '
        Me.ColCustName.DataPropertyName = "CustName"
        Me.ColCustName.HeaderText = "Name"
        Me.ColCustName.Name = "ColCustName"
        Me.ColCustName.ReadOnly = True
        Me.ColCustName.Width = 200
        '
        'colTripGroupCode
        '
        Me.colTripGroupCode.DataPropertyName = "GroupCode"
        Me.colTripGroupCode.HeaderText = "TripGroup"
        Me.colTripGroupCode.Name = "colTripGroupCode"
        Me.colTripGroupCode.ReadOnly = True
        Me.colTripGroupCode.Visible = False
        Me.colTripGroupCode.Width = 60
        '
        'frmTripSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 572)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.GroupVisitDate)
        Me.Controls.Add(Me.GroupSales)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTripSchedule"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trip Schedule"
        Me.GroupVisitDate.ResumeLayout(False)
        CType(Me.VisitDateGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupSales.ResumeLayout(False)
        Me.GroupSales.PerformLayout()
        Me.GroupTripGroup.ResumeLayout(False)
        Me.GroupTripGroup.PerformLayout()
        CType(Me.ScheduleGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupCustomer.ResumeLayout(False)
        CType(Me.dgCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents DtpVisitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupVisitDate As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddVisitDate As System.Windows.Forms.Button
    Friend WithEvents btnDeletVisitDate As System.Windows.Forms.Button
    Friend WithEvents GroupSales As System.Windows.Forms.GroupBox
    Friend WithEvents lbSalesName As System.Windows.Forms.Label
    Friend WithEvents btnSalesLookup As System.Windows.Forms.Button
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents VisitDateGrid As System.Windows.Forms.DataGridView
    Friend WithEvents GroupTripGroup As System.Windows.Forms.GroupBox
    Friend WithEvents btnTripGroupLookup As System.Windows.Forms.Button
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents btnAddCustomer As System.Windows.Forms.Button
    Friend WithEvents btnDeleteCustomer As System.Windows.Forms.Button
    Friend WithEvents ScheduleGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ColVisitDateGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVisitDateDisplay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupCustomer As System.Windows.Forms.GroupBox
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents dgCustomer As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnUpdateSeq As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGroupName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVisitDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTripGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
