<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectAttribute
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node2")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node3")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node4")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node0", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node5")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node6")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node7")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1", New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6, TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node9")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node10")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node8", New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode10})
        Me.xpcName = New SteepValley.Windows.Forms.XPCaption
        Me.treeviewAttribute = New System.Windows.Forms.TreeView
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.chbAllCustomer = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDeleteCustomer = New System.Windows.Forms.Button
        Me.chbAllAttribute = New System.Windows.Forms.CheckBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.xpcTotalRecord = New SteepValley.Windows.Forms.XPCaption
        Me.dgCustomer = New System.Windows.Forms.DataGridView
        Me.ColCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCustName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.btnSelect = New System.Windows.Forms.Button
        Me.groupboxPromotion = New System.Windows.Forms.GroupBox
        Me.lblPromType = New System.Windows.Forms.Label
        Me.lblPromDesc = New System.Windows.Forms.Label
        Me.lblPromNo = New System.Windows.Forms.Label
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.XpCaption2 = New SteepValley.Windows.Forms.XPCaption
        Me.btnBrowseCustomer = New System.Windows.Forms.Button
        Me.rdoAttribute = New System.Windows.Forms.RadioButton
        Me.rdoSpecified = New System.Windows.Forms.RadioButton
        Me.pnlButton.SuspendLayout()
        CType(Me.dgCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupboxPromotion.SuspendLayout()
        Me.SuspendLayout()
        '
        'xpcName
        '
        Me.xpcName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcName.Location = New System.Drawing.Point(0, 0)
        Me.xpcName.Name = "xpcName"
        Me.xpcName.Size = New System.Drawing.Size(794, 30)
        Me.xpcName.TabIndex = 5
        Me.xpcName.Text = "  Set Promotion To Customer"
        '
        'treeviewAttribute
        '
        Me.treeviewAttribute.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.treeviewAttribute.CheckBoxes = True
        Me.treeviewAttribute.Indent = 24
        Me.treeviewAttribute.ItemHeight = 18
        Me.treeviewAttribute.Location = New System.Drawing.Point(12, 171)
        Me.treeviewAttribute.Name = "treeviewAttribute"
        TreeNode1.Name = "Node2"
        TreeNode1.Text = "Node2"
        TreeNode2.Name = "Node3"
        TreeNode2.Text = "Node3"
        TreeNode3.Name = "Node4"
        TreeNode3.Text = "Node4"
        TreeNode4.Name = "Node0"
        TreeNode4.Text = "Node0"
        TreeNode5.Name = "Node5"
        TreeNode5.Text = "Node5"
        TreeNode6.Name = "Node6"
        TreeNode6.Text = "Node6"
        TreeNode7.Name = "Node7"
        TreeNode7.Text = "Node7"
        TreeNode8.Name = "Node1"
        TreeNode8.Text = "Node1"
        TreeNode9.Name = "Node9"
        TreeNode9.Text = "Node9"
        TreeNode10.Name = "Node10"
        TreeNode10.Text = "Node10"
        TreeNode11.Name = "Node8"
        TreeNode11.Text = "Node8"
        Me.treeviewAttribute.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode8, TreeNode11})
        Me.treeviewAttribute.Size = New System.Drawing.Size(220, 318)
        Me.treeviewAttribute.TabIndex = 9
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.chbAllCustomer)
        Me.pnlButton.Controls.Add(Me.btnCancel)
        Me.pnlButton.Controls.Add(Me.btnDeleteCustomer)
        Me.pnlButton.Controls.Add(Me.chbAllAttribute)
        Me.pnlButton.Controls.Add(Me.btnSave)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButton.Location = New System.Drawing.Point(0, 531)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(794, 40)
        Me.pnlButton.TabIndex = 10
        '
        'chbAllCustomer
        '
        Me.chbAllCustomer.AutoSize = True
        Me.chbAllCustomer.Enabled = False
        Me.chbAllCustomer.Location = New System.Drawing.Point(110, 11)
        Me.chbAllCustomer.Name = "chbAllCustomer"
        Me.chbAllCustomer.Size = New System.Drawing.Size(122, 17)
        Me.chbAllCustomer.TabIndex = 15
        Me.chbAllCustomer.Text = "All Customer Except"
        Me.chbAllCustomer.UseVisualStyleBackColor = True
        Me.chbAllCustomer.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(707, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDeleteCustomer
        '
        Me.btnDeleteCustomer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDeleteCustomer.Enabled = False
        Me.btnDeleteCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnDeleteCustomer.Location = New System.Drawing.Point(274, 3)
        Me.btnDeleteCustomer.Name = "btnDeleteCustomer"
        Me.btnDeleteCustomer.Size = New System.Drawing.Size(100, 30)
        Me.btnDeleteCustomer.TabIndex = 13
        Me.btnDeleteCustomer.Text = "Delete"
        Me.btnDeleteCustomer.UseVisualStyleBackColor = False
        Me.btnDeleteCustomer.Visible = False
        '
        'chbAllAttribute
        '
        Me.chbAllAttribute.AutoSize = True
        Me.chbAllAttribute.Enabled = False
        Me.chbAllAttribute.Location = New System.Drawing.Point(12, 11)
        Me.chbAllAttribute.Name = "chbAllAttribute"
        Me.chbAllAttribute.Size = New System.Drawing.Size(43, 17)
        Me.chbAllAttribute.TabIndex = 14
        Me.chbAllAttribute.Text = "ALL"
        Me.chbAllAttribute.UseVisualStyleBackColor = True
        Me.chbAllAttribute.Visible = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(601, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'xpcTotalRecord
        '
        Me.xpcTotalRecord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcTotalRecord.InactiveGradientHighColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveGradientLowColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveTextColor = System.Drawing.Color.Red
        Me.xpcTotalRecord.Location = New System.Drawing.Point(274, 500)
        Me.xpcTotalRecord.Name = "xpcTotalRecord"
        Me.xpcTotalRecord.Size = New System.Drawing.Size(150, 20)
        Me.xpcTotalRecord.TabIndex = 13
        Me.xpcTotalRecord.Text = "Total  0  Record"
        '
        'dgCustomer
        '
        Me.dgCustomer.AllowUserToAddRows = False
        Me.dgCustomer.AllowUserToDeleteRows = False
        Me.dgCustomer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCustomer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCustNo, Me.ColCustName, Me.ColCheck})
        Me.dgCustomer.Location = New System.Drawing.Point(274, 148)
        Me.dgCustomer.Name = "dgCustomer"
        Me.dgCustomer.RowHeadersVisible = False
        Me.dgCustomer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCustomer.ShowEditingIcon = False
        Me.dgCustomer.Size = New System.Drawing.Size(508, 341)
        Me.dgCustomer.TabIndex = 11
        '
        'ColCustNo
        '
        Me.ColCustNo.DataPropertyName = "CustNo"
        Me.ColCustNo.HeaderText = "Code"
        Me.ColCustNo.Name = "ColCustNo"
        Me.ColCustNo.ReadOnly = True
        Me.ColCustNo.Width = 120
        '
        'ColCustName
        '
        Me.ColCustName.DataPropertyName = "CustName"
        Me.ColCustName.HeaderText = "Customer"
        Me.ColCustName.Name = "ColCustName"
        Me.ColCustName.ReadOnly = True
        Me.ColCustName.Width = 300
        '
        'ColCheck
        '
        Me.ColCheck.DataPropertyName = "UseChecked"
        Me.ColCheck.HeaderText = "Exclude"
        Me.ColCheck.Name = "ColCheck"
        Me.ColCheck.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColCheck.Width = 60
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(238, 112)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(30, 377)
        Me.btnSelect.TabIndex = 12
        Me.btnSelect.Text = ">"
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'groupboxPromotion
        '
        Me.groupboxPromotion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupboxPromotion.Controls.Add(Me.lblPromType)
        Me.groupboxPromotion.Controls.Add(Me.lblPromDesc)
        Me.groupboxPromotion.Controls.Add(Me.lblPromNo)
        Me.groupboxPromotion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.groupboxPromotion.Location = New System.Drawing.Point(13, 36)
        Me.groupboxPromotion.Name = "groupboxPromotion"
        Me.groupboxPromotion.Size = New System.Drawing.Size(768, 70)
        Me.groupboxPromotion.TabIndex = 13
        Me.groupboxPromotion.TabStop = False
        Me.groupboxPromotion.Text = "Promotion"
        '
        'lblPromType
        '
        Me.lblPromType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPromType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblPromType.Location = New System.Drawing.Point(6, 17)
        Me.lblPromType.Name = "lblPromType"
        Me.lblPromType.Size = New System.Drawing.Size(386, 21)
        Me.lblPromType.TabIndex = 2
        Me.lblPromType.Text = "lblPromType"
        Me.lblPromType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPromDesc
        '
        Me.lblPromDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPromDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblPromDesc.Location = New System.Drawing.Point(92, 42)
        Me.lblPromDesc.Name = "lblPromDesc"
        Me.lblPromDesc.Size = New System.Drawing.Size(300, 21)
        Me.lblPromDesc.TabIndex = 1
        Me.lblPromDesc.Text = "lblPromDesc"
        Me.lblPromDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPromNo
        '
        Me.lblPromNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPromNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblPromNo.Location = New System.Drawing.Point(6, 42)
        Me.lblPromNo.Name = "lblPromNo"
        Me.lblPromNo.Size = New System.Drawing.Size(80, 21)
        Me.lblPromNo.TabIndex = 0
        Me.lblPromNo.Text = "lblPromNo"
        Me.lblPromNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'XpCaption1
        '
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(12, 112)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(220, 30)
        Me.XpCaption1.TabIndex = 14
        Me.XpCaption1.Text = "  Set Promotion"
        '
        'XpCaption2
        '
        Me.XpCaption2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption2.Location = New System.Drawing.Point(274, 112)
        Me.XpCaption2.Name = "XpCaption2"
        Me.XpCaption2.Size = New System.Drawing.Size(507, 30)
        Me.XpCaption2.TabIndex = 15
        Me.XpCaption2.Text = "  Set Customer Exclude"
        '
        'btnBrowseCustomer
        '
        Me.btnBrowseCustomer.Enabled = False
        Me.btnBrowseCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowseCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnBrowseCustomer.Location = New System.Drawing.Point(132, 495)
        Me.btnBrowseCustomer.Name = "btnBrowseCustomer"
        Me.btnBrowseCustomer.Size = New System.Drawing.Size(100, 30)
        Me.btnBrowseCustomer.TabIndex = 3
        Me.btnBrowseCustomer.Text = "Browse "
        Me.btnBrowseCustomer.UseVisualStyleBackColor = True
        '
        'rdoAttribute
        '
        Me.rdoAttribute.AutoSize = True
        Me.rdoAttribute.Location = New System.Drawing.Point(12, 148)
        Me.rdoAttribute.Name = "rdoAttribute"
        Me.rdoAttribute.Size = New System.Drawing.Size(68, 17)
        Me.rdoAttribute.TabIndex = 18
        Me.rdoAttribute.TabStop = True
        Me.rdoAttribute.Text = "Attribute"
        Me.rdoAttribute.UseVisualStyleBackColor = True
        '
        'rdoSpecified
        '
        Me.rdoSpecified.AutoSize = True
        Me.rdoSpecified.Location = New System.Drawing.Point(12, 500)
        Me.rdoSpecified.Name = "rdoSpecified"
        Me.rdoSpecified.Size = New System.Drawing.Size(117, 17)
        Me.rdoSpecified.TabIndex = 19
        Me.rdoSpecified.TabStop = True
        Me.rdoSpecified.Text = "Specified Customer"
        Me.rdoSpecified.UseVisualStyleBackColor = True
        '
        'frmSelectAttribute
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(794, 571)
        Me.Controls.Add(Me.xpcTotalRecord)
        Me.Controls.Add(Me.dgCustomer)
        Me.Controls.Add(Me.rdoSpecified)
        Me.Controls.Add(Me.btnBrowseCustomer)
        Me.Controls.Add(Me.rdoAttribute)
        Me.Controls.Add(Me.XpCaption2)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.groupboxPromotion)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.treeviewAttribute)
        Me.Controls.Add(Me.xpcName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectAttribute"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlButton.ResumeLayout(False)
        Me.pnlButton.PerformLayout()
        CType(Me.dgCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupboxPromotion.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents xpcName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents treeviewAttribute As System.Windows.Forms.TreeView
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents dgCustomer As System.Windows.Forms.DataGridView
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents groupboxPromotion As System.Windows.Forms.GroupBox
    Friend WithEvents lblPromDesc As System.Windows.Forms.Label
    Friend WithEvents lblPromNo As System.Windows.Forms.Label
    Friend WithEvents lblPromType As System.Windows.Forms.Label
    Friend WithEvents chbAllAttribute As System.Windows.Forms.CheckBox
    Friend WithEvents chbAllCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents xpcTotalRecord As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents XpCaption2 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnDeleteCustomer As System.Windows.Forms.Button
    Friend WithEvents btnBrowseCustomer As System.Windows.Forms.Button
    Friend WithEvents rdoAttribute As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSpecified As System.Windows.Forms.RadioButton
    Friend WithEvents ColCustNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
