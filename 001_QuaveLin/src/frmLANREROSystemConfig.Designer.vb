<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLANREROSystemConfig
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtValue2 = New System.Windows.Forms.TextBox
        Me.lblSeq = New System.Windows.Forms.Label
        Me.btnEditProperty = New System.Windows.Forms.Button
        Me.btnRemoveProperty = New System.Windows.Forms.Button
        Me.dgSystemConfig = New System.Windows.Forms.DataGridView
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColValue1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColValue2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColValue3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtValue1 = New System.Windows.Forms.TextBox
        Me.btnAddProperty = New System.Windows.Forms.Button
        Me.txtValue3 = New System.Windows.Forms.TextBox
        Me.txtPropertyName = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoEnable = New System.Windows.Forms.RadioButton
        Me.rdoDisable = New System.Windows.Forms.RadioButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabSystemProperty = New System.Windows.Forms.TabPage
        Me.tabCooperate = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dgDBName = New System.Windows.Forms.DataGridView
        Me.ColChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColDBNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDBName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnRemoveDB = New System.Windows.Forms.Button
        Me.btnAddDB = New System.Windows.Forms.Button
        Me.txtDBName = New System.Windows.Forms.TextBox
        Me.btnApplyDBName = New System.Windows.Forms.Button
        Me.chkNoEncrypt = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        CType(Me.dgSystemConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabSystemProperty.SuspendLayout()
        Me.tabCooperate.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgDBName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.ForestGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.DarkGreen
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(794, 30)
        Me.XpCaption1.TabIndex = 0
        Me.XpCaption1.Text = "LANRERO System Configuration - Property"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(702, 529)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.LightGreen
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(596, 529)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 13
        Me.btnSave.Text = "Apply"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkNoEncrypt)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtValue2)
        Me.Panel1.Controls.Add(Me.lblSeq)
        Me.Panel1.Controls.Add(Me.btnEditProperty)
        Me.Panel1.Controls.Add(Me.btnRemoveProperty)
        Me.Panel1.Controls.Add(Me.dgSystemConfig)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.txtValue1)
        Me.Panel1.Controls.Add(Me.btnAddProperty)
        Me.Panel1.Controls.Add(Me.txtValue3)
        Me.Panel1.Controls.Add(Me.txtPropertyName)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(774, 446)
        Me.Panel1.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(39, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 16)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Value 2 :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtValue2
        '
        Me.txtValue2.Location = New System.Drawing.Point(120, 57)
        Me.txtValue2.MaxLength = 200
        Me.txtValue2.Name = "txtValue2"
        Me.txtValue2.Size = New System.Drawing.Size(500, 21)
        Me.txtValue2.TabIndex = 23
        '
        'lblSeq
        '
        Me.lblSeq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeq.Location = New System.Drawing.Point(426, 3)
        Me.lblSeq.Name = "lblSeq"
        Me.lblSeq.Size = New System.Drawing.Size(40, 21)
        Me.lblSeq.TabIndex = 22
        Me.lblSeq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnEditProperty
        '
        Me.btnEditProperty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditProperty.Location = New System.Drawing.Point(216, 111)
        Me.btnEditProperty.Name = "btnEditProperty"
        Me.btnEditProperty.Size = New System.Drawing.Size(75, 30)
        Me.btnEditProperty.TabIndex = 18
        Me.btnEditProperty.Text = "Edit"
        Me.btnEditProperty.UseVisualStyleBackColor = True
        '
        'btnRemoveProperty
        '
        Me.btnRemoveProperty.Enabled = False
        Me.btnRemoveProperty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveProperty.Location = New System.Drawing.Point(297, 111)
        Me.btnRemoveProperty.Name = "btnRemoveProperty"
        Me.btnRemoveProperty.Size = New System.Drawing.Size(75, 30)
        Me.btnRemoveProperty.TabIndex = 17
        Me.btnRemoveProperty.Text = "Remove"
        Me.btnRemoveProperty.UseVisualStyleBackColor = True
        '
        'dgSystemConfig
        '
        Me.dgSystemConfig.AllowUserToAddRows = False
        Me.dgSystemConfig.AllowUserToDeleteRows = False
        Me.dgSystemConfig.AllowUserToResizeColumns = False
        Me.dgSystemConfig.AllowUserToResizeRows = False
        Me.dgSystemConfig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgSystemConfig.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSeq, Me.Column2, Me.ColValue1, Me.ColValue2, Me.ColValue3})
        Me.dgSystemConfig.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgSystemConfig.Location = New System.Drawing.Point(0, 147)
        Me.dgSystemConfig.MultiSelect = False
        Me.dgSystemConfig.Name = "dgSystemConfig"
        Me.dgSystemConfig.ReadOnly = True
        Me.dgSystemConfig.RowHeadersVisible = False
        Me.dgSystemConfig.RowHeadersWidth = 20
        Me.dgSystemConfig.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.dgSystemConfig.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSystemConfig.Size = New System.Drawing.Size(772, 297)
        Me.dgSystemConfig.TabIndex = 16
        '
        'ColSeq
        '
        Me.ColSeq.DataPropertyName = "Seq"
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Width = 30
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "PropertyName"
        Me.Column2.HeaderText = "Property Name"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 200
        '
        'ColValue1
        '
        Me.ColValue1.DataPropertyName = "Value1"
        Me.ColValue1.HeaderText = "Value1"
        Me.ColValue1.Name = "ColValue1"
        Me.ColValue1.ReadOnly = True
        Me.ColValue1.Width = 150
        '
        'ColValue2
        '
        Me.ColValue2.DataPropertyName = "Value2"
        Me.ColValue2.HeaderText = "Value2"
        Me.ColValue2.Name = "ColValue2"
        Me.ColValue2.ReadOnly = True
        Me.ColValue2.Width = 150
        '
        'ColValue3
        '
        Me.ColValue3.DataPropertyName = "Value3"
        Me.ColValue3.HeaderText = "Value3"
        Me.ColValue3.Name = "ColValue3"
        Me.ColValue3.ReadOnly = True
        Me.ColValue3.Width = 250
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(39, 31)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(75, 16)
        Me.Label28.TabIndex = 14
        Me.Label28.Text = "Value 1 :"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(39, 85)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(75, 16)
        Me.Label26.TabIndex = 13
        Me.Label26.Text = "Value 3 :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtValue1
        '
        Me.txtValue1.Location = New System.Drawing.Point(120, 30)
        Me.txtValue1.MaxLength = 200
        Me.txtValue1.Name = "txtValue1"
        Me.txtValue1.Size = New System.Drawing.Size(500, 21)
        Me.txtValue1.TabIndex = 12
        '
        'btnAddProperty
        '
        Me.btnAddProperty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddProperty.Location = New System.Drawing.Point(120, 111)
        Me.btnAddProperty.Name = "btnAddProperty"
        Me.btnAddProperty.Size = New System.Drawing.Size(90, 30)
        Me.btnAddProperty.TabIndex = 10
        Me.btnAddProperty.Text = "Update"
        Me.btnAddProperty.UseVisualStyleBackColor = True
        '
        'txtValue3
        '
        Me.txtValue3.Location = New System.Drawing.Point(120, 84)
        Me.txtValue3.MaxLength = 200
        Me.txtValue3.Name = "txtValue3"
        Me.txtValue3.Size = New System.Drawing.Size(500, 21)
        Me.txtValue3.TabIndex = 8
        '
        'txtPropertyName
        '
        Me.txtPropertyName.Enabled = False
        Me.txtPropertyName.Location = New System.Drawing.Point(120, 3)
        Me.txtPropertyName.MaxLength = 50
        Me.txtPropertyName.Name = "txtPropertyName"
        Me.txtPropertyName.Size = New System.Drawing.Size(300, 21)
        Me.txtPropertyName.TabIndex = 9
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(3, 4)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(111, 16)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "Property Name :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoEnable)
        Me.GroupBox1.Controls.Add(Me.rdoDisable)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(612, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(157, 40)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'rdoEnable
        '
        Me.rdoEnable.AutoSize = True
        Me.rdoEnable.Checked = True
        Me.rdoEnable.Location = New System.Drawing.Point(6, 15)
        Me.rdoEnable.Name = "rdoEnable"
        Me.rdoEnable.Size = New System.Drawing.Size(57, 17)
        Me.rdoEnable.TabIndex = 19
        Me.rdoEnable.TabStop = True
        Me.rdoEnable.Text = "Enable"
        Me.rdoEnable.UseVisualStyleBackColor = True
        '
        'rdoDisable
        '
        Me.rdoDisable.AutoSize = True
        Me.rdoDisable.Location = New System.Drawing.Point(95, 15)
        Me.rdoDisable.Name = "rdoDisable"
        Me.rdoDisable.Size = New System.Drawing.Size(59, 17)
        Me.rdoDisable.TabIndex = 20
        Me.rdoDisable.Text = "Disable"
        Me.rdoDisable.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.tabSystemProperty)
        Me.TabControl1.Controls.Add(Me.tabCooperate)
        Me.TabControl1.Location = New System.Drawing.Point(0, 36)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(794, 487)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 16
        '
        'tabSystemProperty
        '
        Me.tabSystemProperty.Controls.Add(Me.Panel1)
        Me.tabSystemProperty.Location = New System.Drawing.Point(4, 25)
        Me.tabSystemProperty.Name = "tabSystemProperty"
        Me.tabSystemProperty.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSystemProperty.Size = New System.Drawing.Size(786, 458)
        Me.tabSystemProperty.TabIndex = 1
        Me.tabSystemProperty.Text = "System Property"
        Me.tabSystemProperty.UseVisualStyleBackColor = True
        '
        'tabCooperate
        '
        Me.tabCooperate.Controls.Add(Me.GroupBox2)
        Me.tabCooperate.Controls.Add(Me.btnApplyDBName)
        Me.tabCooperate.Location = New System.Drawing.Point(4, 25)
        Me.tabCooperate.Name = "tabCooperate"
        Me.tabCooperate.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCooperate.Size = New System.Drawing.Size(786, 458)
        Me.tabCooperate.TabIndex = 0
        Me.tabCooperate.Text = "Cooperate Database"
        Me.tabCooperate.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgDBName)
        Me.GroupBox2.Controls.Add(Me.btnRemoveDB)
        Me.GroupBox2.Controls.Add(Me.btnAddDB)
        Me.GroupBox2.Controls.Add(Me.txtDBName)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 250)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Database"
        '
        'dgDBName
        '
        Me.dgDBName.AllowUserToAddRows = False
        Me.dgDBName.AllowUserToDeleteRows = False
        Me.dgDBName.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDBName.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChecked, Me.ColDBNo, Me.ColDBName})
        Me.dgDBName.Location = New System.Drawing.Point(6, 50)
        Me.dgDBName.Name = "dgDBName"
        Me.dgDBName.ReadOnly = True
        Me.dgDBName.RowHeadersVisible = False
        Me.dgDBName.RowHeadersWidth = 30
        Me.dgDBName.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDBName.Size = New System.Drawing.Size(388, 158)
        Me.dgDBName.TabIndex = 16
        '
        'ColChecked
        '
        Me.ColChecked.HeaderText = "#"
        Me.ColChecked.Name = "ColChecked"
        Me.ColChecked.ReadOnly = True
        Me.ColChecked.Width = 30
        '
        'ColDBNo
        '
        Me.ColDBNo.DataPropertyName = "DBNo"
        Me.ColDBNo.HeaderText = "DB No"
        Me.ColDBNo.Name = "ColDBNo"
        Me.ColDBNo.ReadOnly = True
        Me.ColDBNo.Visible = False
        '
        'ColDBName
        '
        Me.ColDBName.DataPropertyName = "DBName"
        Me.ColDBName.HeaderText = "DB Name"
        Me.ColDBName.Name = "ColDBName"
        Me.ColDBName.ReadOnly = True
        Me.ColDBName.Width = 200
        '
        'btnRemoveDB
        '
        Me.btnRemoveDB.Location = New System.Drawing.Point(6, 214)
        Me.btnRemoveDB.Name = "btnRemoveDB"
        Me.btnRemoveDB.Size = New System.Drawing.Size(75, 30)
        Me.btnRemoveDB.TabIndex = 2
        Me.btnRemoveDB.Text = "Remove DB"
        Me.btnRemoveDB.UseVisualStyleBackColor = True
        '
        'btnAddDB
        '
        Me.btnAddDB.Location = New System.Drawing.Point(212, 14)
        Me.btnAddDB.Name = "btnAddDB"
        Me.btnAddDB.Size = New System.Drawing.Size(75, 30)
        Me.btnAddDB.TabIndex = 1
        Me.btnAddDB.Text = "Add DB"
        Me.btnAddDB.UseVisualStyleBackColor = True
        '
        'txtDBName
        '
        Me.txtDBName.Location = New System.Drawing.Point(6, 20)
        Me.txtDBName.MaxLength = 20
        Me.txtDBName.Name = "txtDBName"
        Me.txtDBName.Size = New System.Drawing.Size(200, 21)
        Me.txtDBName.TabIndex = 0
        '
        'btnApplyDBName
        '
        Me.btnApplyDBName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApplyDBName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnApplyDBName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApplyDBName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnApplyDBName.Location = New System.Drawing.Point(283, 263)
        Me.btnApplyDBName.Name = "btnApplyDBName"
        Me.btnApplyDBName.Size = New System.Drawing.Size(120, 30)
        Me.btnApplyDBName.TabIndex = 14
        Me.btnApplyDBName.Text = "Apply DB Name"
        Me.btnApplyDBName.UseVisualStyleBackColor = False
        '
        'chkNoEncrypt
        '
        Me.chkNoEncrypt.AutoSize = True
        Me.chkNoEncrypt.Location = New System.Drawing.Point(624, 61)
        Me.chkNoEncrypt.Name = "chkNoEncrypt"
        Me.chkNoEncrypt.Size = New System.Drawing.Size(79, 17)
        Me.chkNoEncrypt.TabIndex = 25
        Me.chkNoEncrypt.Text = "No Encrypt"
        Me.chkNoEncrypt.UseVisualStyleBackColor = True
        '
        'frmLANREROSystemConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 571)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLANREROSystemConfig"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgSystemConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabSystemProperty.ResumeLayout(False)
        Me.tabCooperate.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgDBName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents btnAddProperty As System.Windows.Forms.Button
    Friend WithEvents txtValue3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPropertyName As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents dgSystemConfig As System.Windows.Forms.DataGridView
    Friend WithEvents btnEditProperty As System.Windows.Forms.Button
    Friend WithEvents btnRemoveProperty As System.Windows.Forms.Button
    Friend WithEvents rdoEnable As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDisable As System.Windows.Forms.RadioButton
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtValue1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSeq As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtValue2 As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabCooperate As System.Windows.Forms.TabPage
    Friend WithEvents tabSystemProperty As System.Windows.Forms.TabPage
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColValue1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColValue2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColValue3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnApplyDBName As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgDBName As System.Windows.Forms.DataGridView
    Friend WithEvents txtDBName As System.Windows.Forms.TextBox
    Friend WithEvents btnAddDB As System.Windows.Forms.Button
    Friend WithEvents btnRemoveDB As System.Windows.Forms.Button
    Friend WithEvents ColChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColDBNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDBName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkNoEncrypt As System.Windows.Forms.CheckBox
End Class
