<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSwapTripGroup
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
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblTripGroupName = New System.Windows.Forms.Label()
        Me.lblTripGroupCode = New System.Windows.Forms.Label()
        Me.gbFromTripGroup = New System.Windows.Forms.GroupBox()
        Me.btnBrowseTripGroup = New System.Windows.Forms.Button()
        Me.lblFromTripGroupName = New System.Windows.Forms.Label()
        Me.lblFromTripGroupCode = New System.Windows.Forms.Label()
        Me.gbFromProvince = New System.Windows.Forms.GroupBox()
        Me.btnBrowseTumbol = New System.Windows.Forms.Button()
        Me.lblTumbol = New System.Windows.Forms.Label()
        Me.btnBrowseAmphur = New System.Windows.Forms.Button()
        Me.lblAmphur = New System.Windows.Forms.Label()
        Me.btnBrowseProvince = New System.Windows.Forms.Button()
        Me.lblProvince = New System.Windows.Forms.Label()
        Me.rdoFromTripGroup = New System.Windows.Forms.RadioButton()
        Me.rdoFromProvince = New System.Windows.Forms.RadioButton()
        Me.dgCustomer = New System.Windows.Forms.DataGridView()
        Me.ColChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCustName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTripGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColProvince = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAmphur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTumbol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnViewCustomer = New System.Windows.Forms.Button()
        Me.chbSelectAll = New System.Windows.Forms.CheckBox()
        Me.xpcTotalRecord = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBox1.SuspendLayout()
        Me.gbFromTripGroup.SuspendLayout()
        Me.gbFromProvince.SuspendLayout()
        CType(Me.dgCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'xpcFormName
        '
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.InactiveGradientHighColor = System.Drawing.Color.LimeGreen
        Me.xpcFormName.InactiveGradientLowColor = System.Drawing.Color.Green
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(784, 32)
        Me.xpcFormName.TabIndex = 10
        Me.xpcFormName.Text = "Trip Group - Select Customer"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(672, 519)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 12
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(566, 519)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 11
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTripGroupName)
        Me.GroupBox1.Controls.Add(Me.lblTripGroupCode)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(784, 50)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Current Trip Group"
        '
        'lblTripGroupName
        '
        Me.lblTripGroupName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTripGroupName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTripGroupName.Location = New System.Drawing.Point(112, 17)
        Me.lblTripGroupName.Name = "lblTripGroupName"
        Me.lblTripGroupName.Size = New System.Drawing.Size(250, 21)
        Me.lblTripGroupName.TabIndex = 1
        Me.lblTripGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTripGroupCode
        '
        Me.lblTripGroupCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTripGroupCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTripGroupCode.Location = New System.Drawing.Point(6, 17)
        Me.lblTripGroupCode.Name = "lblTripGroupCode"
        Me.lblTripGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.lblTripGroupCode.TabIndex = 0
        Me.lblTripGroupCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbFromTripGroup
        '
        Me.gbFromTripGroup.Controls.Add(Me.btnBrowseTripGroup)
        Me.gbFromTripGroup.Controls.Add(Me.lblFromTripGroupName)
        Me.gbFromTripGroup.Controls.Add(Me.lblFromTripGroupCode)
        Me.gbFromTripGroup.Enabled = False
        Me.gbFromTripGroup.Location = New System.Drawing.Point(0, 103)
        Me.gbFromTripGroup.Name = "gbFromTripGroup"
        Me.gbFromTripGroup.Size = New System.Drawing.Size(400, 52)
        Me.gbFromTripGroup.TabIndex = 14
        Me.gbFromTripGroup.TabStop = False
        '
        'btnBrowseTripGroup
        '
        Me.btnBrowseTripGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowseTripGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnBrowseTripGroup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnBrowseTripGroup.Location = New System.Drawing.Point(368, 12)
        Me.btnBrowseTripGroup.Name = "btnBrowseTripGroup"
        Me.btnBrowseTripGroup.Size = New System.Drawing.Size(30, 30)
        Me.btnBrowseTripGroup.TabIndex = 3
        Me.btnBrowseTripGroup.TabStop = False
        '
        'lblFromTripGroupName
        '
        Me.lblFromTripGroupName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFromTripGroupName.Location = New System.Drawing.Point(112, 17)
        Me.lblFromTripGroupName.Name = "lblFromTripGroupName"
        Me.lblFromTripGroupName.Size = New System.Drawing.Size(250, 21)
        Me.lblFromTripGroupName.TabIndex = 1
        Me.lblFromTripGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFromTripGroupCode
        '
        Me.lblFromTripGroupCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFromTripGroupCode.Location = New System.Drawing.Point(6, 17)
        Me.lblFromTripGroupCode.Name = "lblFromTripGroupCode"
        Me.lblFromTripGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.lblFromTripGroupCode.TabIndex = 0
        Me.lblFromTripGroupCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbFromProvince
        '
        Me.gbFromProvince.Controls.Add(Me.btnBrowseTumbol)
        Me.gbFromProvince.Controls.Add(Me.lblTumbol)
        Me.gbFromProvince.Controls.Add(Me.btnBrowseAmphur)
        Me.gbFromProvince.Controls.Add(Me.lblAmphur)
        Me.gbFromProvince.Controls.Add(Me.btnBrowseProvince)
        Me.gbFromProvince.Controls.Add(Me.lblProvince)
        Me.gbFromProvince.Enabled = False
        Me.gbFromProvince.Location = New System.Drawing.Point(406, 103)
        Me.gbFromProvince.Name = "gbFromProvince"
        Me.gbFromProvince.Size = New System.Drawing.Size(378, 150)
        Me.gbFromProvince.TabIndex = 15
        Me.gbFromProvince.TabStop = False
        '
        'btnBrowseTumbol
        '
        Me.btnBrowseTumbol.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseTumbol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowseTumbol.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnBrowseTumbol.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnBrowseTumbol.Location = New System.Drawing.Point(338, 103)
        Me.btnBrowseTumbol.Name = "btnBrowseTumbol"
        Me.btnBrowseTumbol.Size = New System.Drawing.Size(30, 30)
        Me.btnBrowseTumbol.TabIndex = 8
        Me.btnBrowseTumbol.TabStop = False
        '
        'lblTumbol
        '
        Me.lblTumbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTumbol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTumbol.Location = New System.Drawing.Point(6, 103)
        Me.lblTumbol.Name = "lblTumbol"
        Me.lblTumbol.Size = New System.Drawing.Size(326, 40)
        Me.lblTumbol.TabIndex = 7
        Me.lblTumbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBrowseAmphur
        '
        Me.btnBrowseAmphur.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseAmphur.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowseAmphur.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnBrowseAmphur.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnBrowseAmphur.Location = New System.Drawing.Point(338, 60)
        Me.btnBrowseAmphur.Name = "btnBrowseAmphur"
        Me.btnBrowseAmphur.Size = New System.Drawing.Size(30, 30)
        Me.btnBrowseAmphur.TabIndex = 6
        Me.btnBrowseAmphur.TabStop = False
        '
        'lblAmphur
        '
        Me.lblAmphur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAmphur.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmphur.Location = New System.Drawing.Point(6, 60)
        Me.lblAmphur.Name = "lblAmphur"
        Me.lblAmphur.Size = New System.Drawing.Size(326, 40)
        Me.lblAmphur.TabIndex = 5
        Me.lblAmphur.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBrowseProvince
        '
        Me.btnBrowseProvince.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowseProvince.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowseProvince.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnBrowseProvince.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnBrowseProvince.Location = New System.Drawing.Point(338, 17)
        Me.btnBrowseProvince.Name = "btnBrowseProvince"
        Me.btnBrowseProvince.Size = New System.Drawing.Size(30, 30)
        Me.btnBrowseProvince.TabIndex = 4
        Me.btnBrowseProvince.TabStop = False
        '
        'lblProvince
        '
        Me.lblProvince.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProvince.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProvince.Location = New System.Drawing.Point(6, 17)
        Me.lblProvince.Name = "lblProvince"
        Me.lblProvince.Size = New System.Drawing.Size(326, 40)
        Me.lblProvince.TabIndex = 0
        Me.lblProvince.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoFromTripGroup
        '
        Me.rdoFromTripGroup.AutoSize = True
        Me.rdoFromTripGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoFromTripGroup.Location = New System.Drawing.Point(6, 85)
        Me.rdoFromTripGroup.Name = "rdoFromTripGroup"
        Me.rdoFromTripGroup.Size = New System.Drawing.Size(116, 17)
        Me.rdoFromTripGroup.TabIndex = 16
        Me.rdoFromTripGroup.TabStop = True
        Me.rdoFromTripGroup.Text = "From Trip Group"
        Me.rdoFromTripGroup.UseVisualStyleBackColor = True
        '
        'rdoFromProvince
        '
        Me.rdoFromProvince.AutoSize = True
        Me.rdoFromProvince.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoFromProvince.Location = New System.Drawing.Point(412, 85)
        Me.rdoFromProvince.Name = "rdoFromProvince"
        Me.rdoFromProvince.Size = New System.Drawing.Size(106, 17)
        Me.rdoFromProvince.TabIndex = 17
        Me.rdoFromProvince.TabStop = True
        Me.rdoFromProvince.Text = "From Province"
        Me.rdoFromProvince.UseVisualStyleBackColor = True
        '
        'dgCustomer
        '
        Me.dgCustomer.AllowUserToAddRows = False
        Me.dgCustomer.AllowUserToDeleteRows = False
        Me.dgCustomer.AllowUserToResizeRows = False
        Me.dgCustomer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgCustomer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCustomer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChecked, Me.ColCustNo, Me.ColCustName, Me.colTripGroupCode, Me.ColProvince, Me.ColAmphur, Me.ColTumbol})
        Me.dgCustomer.Location = New System.Drawing.Point(0, 287)
        Me.dgCustomer.MultiSelect = False
        Me.dgCustomer.Name = "dgCustomer"
        Me.dgCustomer.ReadOnly = True
        Me.dgCustomer.RowHeadersVisible = False
        Me.dgCustomer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCustomer.ShowEditingIcon = False
        Me.dgCustomer.Size = New System.Drawing.Size(784, 226)
        Me.dgCustomer.TabIndex = 18
        '
        'ColChecked
        '
        Me.ColChecked.HeaderText = "#"
        Me.ColChecked.Name = "ColChecked"
        Me.ColChecked.ReadOnly = True
        Me.ColChecked.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColChecked.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColChecked.Width = 30
        '
        'ColCustNo
        '
        Me.ColCustNo.DataPropertyName = "CustNo"
        Me.ColCustNo.HeaderText = "Customer"
        Me.ColCustNo.Name = "ColCustNo"
        Me.ColCustNo.ReadOnly = True
        Me.ColCustNo.Width = 120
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
        Me.colTripGroupCode.Width = 80
        '
        'ColProvince
        '
        Me.ColProvince.DataPropertyName = "ProvDesc"
        Me.ColProvince.HeaderText = "Province"
        Me.ColProvince.Name = "ColProvince"
        Me.ColProvince.ReadOnly = True
        Me.ColProvince.Width = 120
        '
        'ColAmphur
        '
        Me.ColAmphur.DataPropertyName = "AmphurDesc"
        Me.ColAmphur.HeaderText = "Amphur"
        Me.ColAmphur.Name = "ColAmphur"
        Me.ColAmphur.ReadOnly = True
        Me.ColAmphur.Width = 120
        '
        'ColTumbol
        '
        Me.ColTumbol.DataPropertyName = "Tumbol"
        Me.ColTumbol.HeaderText = "Tumbol"
        Me.ColTumbol.Name = "ColTumbol"
        Me.ColTumbol.ReadOnly = True
        Me.ColTumbol.Width = 120
        '
        'btnViewCustomer
        '
        Me.btnViewCustomer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnViewCustomer.Enabled = False
        Me.btnViewCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnViewCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnViewCustomer.Location = New System.Drawing.Point(0, 258)
        Me.btnViewCustomer.Name = "btnViewCustomer"
        Me.btnViewCustomer.Size = New System.Drawing.Size(784, 30)
        Me.btnViewCustomer.TabIndex = 19
        Me.btnViewCustomer.TabStop = False
        Me.btnViewCustomer.Text = "View Customer"
        Me.btnViewCustomer.UseVisualStyleBackColor = False
        '
        'chbSelectAll
        '
        Me.chbSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbSelectAll.Location = New System.Drawing.Point(12, 519)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(78, 17)
        Me.chbSelectAll.TabIndex = 20
        Me.chbSelectAll.Text = "Select All"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'xpcTotalRecord
        '
        Me.xpcTotalRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.xpcTotalRecord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcTotalRecord.InactiveGradientHighColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveGradientLowColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveTextColor = System.Drawing.Color.Red
        Me.xpcTotalRecord.Location = New System.Drawing.Point(372, 519)
        Me.xpcTotalRecord.Name = "xpcTotalRecord"
        Me.xpcTotalRecord.Size = New System.Drawing.Size(188, 20)
        Me.xpcTotalRecord.TabIndex = 36
        Me.xpcTotalRecord.Text = "Total    0  Record"
        '
        'frmSwapTripGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.gbFromProvince)
        Me.Controls.Add(Me.xpcTotalRecord)
        Me.Controls.Add(Me.chbSelectAll)
        Me.Controls.Add(Me.btnViewCustomer)
        Me.Controls.Add(Me.dgCustomer)
        Me.Controls.Add(Me.rdoFromProvince)
        Me.Controls.Add(Me.rdoFromTripGroup)
        Me.Controls.Add(Me.gbFromTripGroup)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSwapTripGroup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SwapTripGroup"
        Me.GroupBox1.ResumeLayout(False)
        Me.gbFromTripGroup.ResumeLayout(False)
        Me.gbFromProvince.ResumeLayout(False)
        CType(Me.dgCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTripGroupName As System.Windows.Forms.Label
    Friend WithEvents lblTripGroupCode As System.Windows.Forms.Label
    Friend WithEvents gbFromTripGroup As System.Windows.Forms.GroupBox
    Friend WithEvents lblFromTripGroupName As System.Windows.Forms.Label
    Friend WithEvents lblFromTripGroupCode As System.Windows.Forms.Label
    Friend WithEvents gbFromProvince As System.Windows.Forms.GroupBox
    Friend WithEvents lblProvince As System.Windows.Forms.Label
    Friend WithEvents btnBrowseTripGroup As System.Windows.Forms.Button
    Friend WithEvents rdoFromTripGroup As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFromProvince As System.Windows.Forms.RadioButton
    Friend WithEvents btnBrowseTumbol As System.Windows.Forms.Button
    Friend WithEvents lblTumbol As System.Windows.Forms.Label
    Friend WithEvents btnBrowseAmphur As System.Windows.Forms.Button
    Friend WithEvents lblAmphur As System.Windows.Forms.Label
    Friend WithEvents btnBrowseProvince As System.Windows.Forms.Button
    Friend WithEvents dgCustomer As System.Windows.Forms.DataGridView
    Friend WithEvents btnViewCustomer As System.Windows.Forms.Button
    Friend WithEvents chbSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents xpcTotalRecord As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents ColChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColCustNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTripGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColProvince As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAmphur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTumbol As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
