<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPromotionOrdering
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
        Me.xcpName = New SteepValley.Windows.Forms.XPCaption
        Me.dgOrdering = New System.Windows.Forms.DataGridView
        Me.btnMoveUp = New System.Windows.Forms.Button
        Me.btnMoveDown = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chbActive = New System.Windows.Forms.CheckBox
        Me.lblPromType = New System.Windows.Forms.Label
        Me.ColEndDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColStartDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAlway = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColPromDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPromNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPromType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColOrdering = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgOrdering, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'xcpName
        '
        Me.xcpName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xcpName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xcpName.Location = New System.Drawing.Point(0, 0)
        Me.xcpName.Name = "xcpName"
        Me.xcpName.Size = New System.Drawing.Size(794, 30)
        Me.xcpName.TabIndex = 36
        Me.xcpName.Text = "  Setup Promotion Ordering"
        '
        'dgOrdering
        '
        Me.dgOrdering.AllowUserToAddRows = False
        Me.dgOrdering.AllowUserToDeleteRows = False
        Me.dgOrdering.AllowUserToResizeRows = False
        Me.dgOrdering.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgOrdering.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgOrdering.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColOrdering, Me.ColPromType, Me.ColPromNo, Me.ColPromDesc, Me.ColAlway, Me.ColStartDate, Me.ColEndDate})
        Me.dgOrdering.Location = New System.Drawing.Point(12, 103)
        Me.dgOrdering.MultiSelect = False
        Me.dgOrdering.Name = "dgOrdering"
        Me.dgOrdering.ReadOnly = True
        Me.dgOrdering.RowHeadersVisible = False
        Me.dgOrdering.RowHeadersWidth = 25
        Me.dgOrdering.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgOrdering.ShowEditingIcon = False
        Me.dgOrdering.ShowRowErrors = False
        Me.dgOrdering.Size = New System.Drawing.Size(684, 325)
        Me.dgOrdering.TabIndex = 37
        '
        'btnMoveUp
        '
        Me.btnMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMoveUp.Location = New System.Drawing.Point(702, 103)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(80, 30)
        Me.btnMoveUp.TabIndex = 38
        Me.btnMoveUp.Text = "Move Up"
        '
        'btnMoveDown
        '
        Me.btnMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMoveDown.Location = New System.Drawing.Point(702, 139)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(80, 30)
        Me.btnMoveDown.TabIndex = 39
        Me.btnMoveDown.Text = "Move Down"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(616, 434)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 30)
        Me.btnSave.TabIndex = 40
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(702, 434)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 41
        Me.btnCancel.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chbActive)
        Me.GroupBox1.Controls.Add(Me.lblPromType)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(684, 60)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Promotion"
        '
        'chbActive
        '
        Me.chbActive.AutoSize = True
        Me.chbActive.Checked = True
        Me.chbActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbActive.ForeColor = System.Drawing.Color.Red
        Me.chbActive.Location = New System.Drawing.Point(604, 22)
        Me.chbActive.Name = "chbActive"
        Me.chbActive.Size = New System.Drawing.Size(56, 17)
        Me.chbActive.TabIndex = 4
        Me.chbActive.Text = "Active"
        Me.chbActive.UseVisualStyleBackColor = True
        '
        'lblPromType
        '
        Me.lblPromType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPromType.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblPromType.Location = New System.Drawing.Point(20, 17)
        Me.lblPromType.Name = "lblPromType"
        Me.lblPromType.Size = New System.Drawing.Size(386, 24)
        Me.lblPromType.TabIndex = 3
        Me.lblPromType.Text = "lblPromType"
        Me.lblPromType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ColEndDate
        '
        Me.ColEndDate.DataPropertyName = "EndDate"
        Me.ColEndDate.HeaderText = "End Date"
        Me.ColEndDate.Name = "ColEndDate"
        Me.ColEndDate.ReadOnly = True
        '
        'ColStartDate
        '
        Me.ColStartDate.DataPropertyName = "StartDate"
        Me.ColStartDate.HeaderText = "Start Date"
        Me.ColStartDate.Name = "ColStartDate"
        Me.ColStartDate.ReadOnly = True
        '
        'ColAlway
        '
        Me.ColAlway.DataPropertyName = "Alway"
        Me.ColAlway.HeaderText = "All Time"
        Me.ColAlway.Name = "ColAlway"
        Me.ColAlway.ReadOnly = True
        Me.ColAlway.Width = 60
        '
        'ColPromDesc
        '
        Me.ColPromDesc.DataPropertyName = "PromDesc"
        Me.ColPromDesc.HeaderText = "Description"
        Me.ColPromDesc.Name = "ColPromDesc"
        Me.ColPromDesc.ReadOnly = True
        Me.ColPromDesc.Width = 200
        '
        'ColPromNo
        '
        Me.ColPromNo.DataPropertyName = "PromNo"
        Me.ColPromNo.HeaderText = "Promotion No."
        Me.ColPromNo.Name = "ColPromNo"
        Me.ColPromNo.ReadOnly = True
        '
        'ColPromType
        '
        Me.ColPromType.DataPropertyName = "PromType"
        Me.ColPromType.HeaderText = "Type"
        Me.ColPromType.Name = "ColPromType"
        Me.ColPromType.ReadOnly = True
        Me.ColPromType.Width = 50
        '
        'ColOrdering
        '
        Me.ColOrdering.DataPropertyName = "Ordering"
        Me.ColOrdering.HeaderText = "#"
        Me.ColOrdering.Name = "ColOrdering"
        Me.ColOrdering.ReadOnly = True
        Me.ColOrdering.Width = 30
        '
        'frmPromotionOrdering
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 476)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.dgOrdering)
        Me.Controls.Add(Me.xcpName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPromotionOrdering"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.dgOrdering, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xcpName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents dgOrdering As System.Windows.Forms.DataGridView
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPromType As System.Windows.Forms.Label
    Friend WithEvents chbActive As System.Windows.Forms.CheckBox
    Friend WithEvents ColOrdering As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPromType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPromNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPromDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAlway As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColStartDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColEndDate As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
