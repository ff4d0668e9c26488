<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMelveRoVisible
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
        Me.tabSecurity = New System.Windows.Forms.TabControl
        Me.pageMasterData = New System.Windows.Forms.TabPage
        Me.treeMaster = New System.Windows.Forms.TreeView
        Me.pageSetting = New System.Windows.Forms.TabPage
        Me.treeSetting = New System.Windows.Forms.TreeView
        Me.pageMaintain = New System.Windows.Forms.TabPage
        Me.TreeView2 = New System.Windows.Forms.TreeView
        Me.pageInventory = New System.Windows.Forms.TabPage
        Me.treeInventory = New System.Windows.Forms.TreeView
        Me.pageTransaction = New System.Windows.Forms.TabPage
        Me.treeTransaction = New System.Windows.Forms.TreeView
        Me.pageGenerateData = New System.Windows.Forms.TabPage
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.pageReport = New System.Windows.Forms.TabPage
        Me.treeReport = New System.Windows.Forms.TreeView
        Me.pageInterface = New System.Windows.Forms.TabPage
        Me.treeInterface = New System.Windows.Forms.TreeView
        Me.pageSystemSetting = New System.Windows.Forms.TabPage
        Me.treeSystem = New System.Windows.Forms.TreeView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoFreeVersion = New System.Windows.Forms.RadioButton
        Me.rdbStandardVersion = New System.Windows.Forms.RadioButton
        Me.rdbProfessionalVersion = New System.Windows.Forms.RadioButton
        Me.rdbEnterpriseVersion = New System.Windows.Forms.RadioButton
        Me.tabSecurity.SuspendLayout()
        Me.pageMasterData.SuspendLayout()
        Me.pageSetting.SuspendLayout()
        Me.pageMaintain.SuspendLayout()
        Me.pageInventory.SuspendLayout()
        Me.pageTransaction.SuspendLayout()
        Me.pageGenerateData.SuspendLayout()
        Me.pageReport.SuspendLayout()
        Me.pageInterface.SuspendLayout()
        Me.pageSystemSetting.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(794, 30)
        Me.XpCaption1.TabIndex = 0
        Me.XpCaption1.Text = "LANRERO Administrator for Menu Version"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(707, 529)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.LightGreen
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(601, 529)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'tabSecurity
        '
        Me.tabSecurity.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabSecurity.Controls.Add(Me.pageMasterData)
        Me.tabSecurity.Controls.Add(Me.pageSetting)
        Me.tabSecurity.Controls.Add(Me.pageMaintain)
        Me.tabSecurity.Controls.Add(Me.pageInventory)
        Me.tabSecurity.Controls.Add(Me.pageTransaction)
        Me.tabSecurity.Controls.Add(Me.pageGenerateData)
        Me.tabSecurity.Controls.Add(Me.pageReport)
        Me.tabSecurity.Controls.Add(Me.pageInterface)
        Me.tabSecurity.Controls.Add(Me.pageSystemSetting)
        Me.tabSecurity.ItemSize = New System.Drawing.Size(54, 21)
        Me.tabSecurity.Location = New System.Drawing.Point(12, 93)
        Me.tabSecurity.Multiline = True
        Me.tabSecurity.Name = "tabSecurity"
        Me.tabSecurity.Padding = New System.Drawing.Point(6, 6)
        Me.tabSecurity.SelectedIndex = 0
        Me.tabSecurity.Size = New System.Drawing.Size(770, 430)
        Me.tabSecurity.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabSecurity.TabIndex = 12
        '
        'pageMasterData
        '
        Me.pageMasterData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageMasterData.Controls.Add(Me.treeMaster)
        Me.pageMasterData.Location = New System.Drawing.Point(4, 25)
        Me.pageMasterData.Name = "pageMasterData"
        Me.pageMasterData.Padding = New System.Windows.Forms.Padding(3)
        Me.pageMasterData.Size = New System.Drawing.Size(762, 401)
        Me.pageMasterData.TabIndex = 1
        Me.pageMasterData.Text = "Master Data"
        Me.pageMasterData.UseVisualStyleBackColor = True
        '
        'treeMaster
        '
        Me.treeMaster.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeMaster.CheckBoxes = True
        Me.treeMaster.FullRowSelect = True
        Me.treeMaster.Location = New System.Drawing.Point(6, 6)
        Me.treeMaster.Name = "treeMaster"
        Me.treeMaster.Size = New System.Drawing.Size(558, 387)
        Me.treeMaster.TabIndex = 3
        '
        'pageSetting
        '
        Me.pageSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageSetting.Controls.Add(Me.treeSetting)
        Me.pageSetting.Location = New System.Drawing.Point(4, 25)
        Me.pageSetting.Name = "pageSetting"
        Me.pageSetting.Size = New System.Drawing.Size(762, 401)
        Me.pageSetting.TabIndex = 2
        Me.pageSetting.Text = "Operation Setting"
        Me.pageSetting.UseVisualStyleBackColor = True
        '
        'treeSetting
        '
        Me.treeSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeSetting.CheckBoxes = True
        Me.treeSetting.FullRowSelect = True
        Me.treeSetting.Location = New System.Drawing.Point(6, 6)
        Me.treeSetting.Name = "treeSetting"
        Me.treeSetting.Size = New System.Drawing.Size(558, 387)
        Me.treeSetting.TabIndex = 4
        '
        'pageMaintain
        '
        Me.pageMaintain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageMaintain.Controls.Add(Me.TreeView2)
        Me.pageMaintain.Location = New System.Drawing.Point(4, 25)
        Me.pageMaintain.Name = "pageMaintain"
        Me.pageMaintain.Padding = New System.Windows.Forms.Padding(3)
        Me.pageMaintain.Size = New System.Drawing.Size(762, 401)
        Me.pageMaintain.TabIndex = 8
        Me.pageMaintain.Text = "Maintain"
        Me.pageMaintain.UseVisualStyleBackColor = True
        '
        'TreeView2
        '
        Me.TreeView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView2.CheckBoxes = True
        Me.TreeView2.FullRowSelect = True
        Me.TreeView2.Location = New System.Drawing.Point(6, 6)
        Me.TreeView2.Name = "TreeView2"
        Me.TreeView2.Size = New System.Drawing.Size(558, 387)
        Me.TreeView2.TabIndex = 5
        '
        'pageInventory
        '
        Me.pageInventory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageInventory.Controls.Add(Me.treeInventory)
        Me.pageInventory.Location = New System.Drawing.Point(4, 25)
        Me.pageInventory.Name = "pageInventory"
        Me.pageInventory.Size = New System.Drawing.Size(762, 401)
        Me.pageInventory.TabIndex = 3
        Me.pageInventory.Text = "Inventory"
        Me.pageInventory.UseVisualStyleBackColor = True
        '
        'treeInventory
        '
        Me.treeInventory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeInventory.CheckBoxes = True
        Me.treeInventory.FullRowSelect = True
        Me.treeInventory.Location = New System.Drawing.Point(6, 6)
        Me.treeInventory.Name = "treeInventory"
        Me.treeInventory.Size = New System.Drawing.Size(558, 387)
        Me.treeInventory.TabIndex = 4
        '
        'pageTransaction
        '
        Me.pageTransaction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageTransaction.Controls.Add(Me.treeTransaction)
        Me.pageTransaction.Location = New System.Drawing.Point(4, 25)
        Me.pageTransaction.Name = "pageTransaction"
        Me.pageTransaction.Size = New System.Drawing.Size(762, 401)
        Me.pageTransaction.TabIndex = 5
        Me.pageTransaction.Text = "PDA Transaction"
        Me.pageTransaction.UseVisualStyleBackColor = True
        '
        'treeTransaction
        '
        Me.treeTransaction.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeTransaction.CheckBoxes = True
        Me.treeTransaction.FullRowSelect = True
        Me.treeTransaction.Location = New System.Drawing.Point(6, 6)
        Me.treeTransaction.Name = "treeTransaction"
        Me.treeTransaction.Size = New System.Drawing.Size(558, 387)
        Me.treeTransaction.TabIndex = 4
        '
        'pageGenerateData
        '
        Me.pageGenerateData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageGenerateData.Controls.Add(Me.TreeView1)
        Me.pageGenerateData.Location = New System.Drawing.Point(4, 25)
        Me.pageGenerateData.Name = "pageGenerateData"
        Me.pageGenerateData.Size = New System.Drawing.Size(762, 401)
        Me.pageGenerateData.TabIndex = 9
        Me.pageGenerateData.Text = "Generate Data"
        Me.pageGenerateData.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.Location = New System.Drawing.Point(6, 6)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(558, 387)
        Me.TreeView1.TabIndex = 5
        '
        'pageReport
        '
        Me.pageReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageReport.Controls.Add(Me.treeReport)
        Me.pageReport.Location = New System.Drawing.Point(4, 25)
        Me.pageReport.Name = "pageReport"
        Me.pageReport.Size = New System.Drawing.Size(762, 401)
        Me.pageReport.TabIndex = 6
        Me.pageReport.Text = "Report"
        Me.pageReport.UseVisualStyleBackColor = True
        '
        'treeReport
        '
        Me.treeReport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeReport.CheckBoxes = True
        Me.treeReport.FullRowSelect = True
        Me.treeReport.Location = New System.Drawing.Point(6, 6)
        Me.treeReport.Name = "treeReport"
        Me.treeReport.Size = New System.Drawing.Size(558, 387)
        Me.treeReport.TabIndex = 4
        '
        'pageInterface
        '
        Me.pageInterface.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageInterface.Controls.Add(Me.treeInterface)
        Me.pageInterface.Location = New System.Drawing.Point(4, 25)
        Me.pageInterface.Name = "pageInterface"
        Me.pageInterface.Padding = New System.Windows.Forms.Padding(3)
        Me.pageInterface.Size = New System.Drawing.Size(762, 401)
        Me.pageInterface.TabIndex = 0
        Me.pageInterface.Text = "Import / Export"
        Me.pageInterface.UseVisualStyleBackColor = True
        '
        'treeInterface
        '
        Me.treeInterface.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeInterface.CheckBoxes = True
        Me.treeInterface.FullRowSelect = True
        Me.treeInterface.Location = New System.Drawing.Point(6, 6)
        Me.treeInterface.Name = "treeInterface"
        Me.treeInterface.Size = New System.Drawing.Size(558, 387)
        Me.treeInterface.TabIndex = 4
        '
        'pageSystemSetting
        '
        Me.pageSystemSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageSystemSetting.Controls.Add(Me.treeSystem)
        Me.pageSystemSetting.Location = New System.Drawing.Point(4, 25)
        Me.pageSystemSetting.Name = "pageSystemSetting"
        Me.pageSystemSetting.Size = New System.Drawing.Size(762, 401)
        Me.pageSystemSetting.TabIndex = 7
        Me.pageSystemSetting.Text = "System Setting"
        Me.pageSystemSetting.UseVisualStyleBackColor = True
        '
        'treeSystem
        '
        Me.treeSystem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeSystem.CheckBoxes = True
        Me.treeSystem.FullRowSelect = True
        Me.treeSystem.Location = New System.Drawing.Point(6, 6)
        Me.treeSystem.Name = "treeSystem"
        Me.treeSystem.Size = New System.Drawing.Size(558, 387)
        Me.treeSystem.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbEnterpriseVersion)
        Me.GroupBox1.Controls.Add(Me.rdbProfessionalVersion)
        Me.GroupBox1.Controls.Add(Me.rdbStandardVersion)
        Me.GroupBox1.Controls.Add(Me.rdoFreeVersion)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(769, 50)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Version"
        '
        'rdoFreeVersion
        '
        Me.rdoFreeVersion.AutoSize = True
        Me.rdoFreeVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoFreeVersion.Location = New System.Drawing.Point(50, 20)
        Me.rdoFreeVersion.Name = "rdoFreeVersion"
        Me.rdoFreeVersion.Size = New System.Drawing.Size(50, 17)
        Me.rdoFreeVersion.TabIndex = 0
        Me.rdoFreeVersion.TabStop = True
        Me.rdoFreeVersion.Text = "Free"
        Me.rdoFreeVersion.UseVisualStyleBackColor = True
        '
        'rdbStandardVersion
        '
        Me.rdbStandardVersion.AutoSize = True
        Me.rdbStandardVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdbStandardVersion.Location = New System.Drawing.Point(150, 21)
        Me.rdbStandardVersion.Name = "rdbStandardVersion"
        Me.rdbStandardVersion.Size = New System.Drawing.Size(77, 17)
        Me.rdbStandardVersion.TabIndex = 1
        Me.rdbStandardVersion.TabStop = True
        Me.rdbStandardVersion.Text = "Standard"
        Me.rdbStandardVersion.UseVisualStyleBackColor = True
        '
        'rdbProfessionalVersion
        '
        Me.rdbProfessionalVersion.AutoSize = True
        Me.rdbProfessionalVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdbProfessionalVersion.Location = New System.Drawing.Point(250, 21)
        Me.rdbProfessionalVersion.Name = "rdbProfessionalVersion"
        Me.rdbProfessionalVersion.Size = New System.Drawing.Size(94, 17)
        Me.rdbProfessionalVersion.TabIndex = 2
        Me.rdbProfessionalVersion.TabStop = True
        Me.rdbProfessionalVersion.Text = "Professional"
        Me.rdbProfessionalVersion.UseVisualStyleBackColor = True
        '
        'rdbEnterpriseVersion
        '
        Me.rdbEnterpriseVersion.AutoSize = True
        Me.rdbEnterpriseVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdbEnterpriseVersion.Location = New System.Drawing.Point(350, 21)
        Me.rdbEnterpriseVersion.Name = "rdbEnterpriseVersion"
        Me.rdbEnterpriseVersion.Size = New System.Drawing.Size(83, 17)
        Me.rdbEnterpriseVersion.TabIndex = 3
        Me.rdbEnterpriseVersion.TabStop = True
        Me.rdbEnterpriseVersion.Text = "Enterprise"
        Me.rdbEnterpriseVersion.UseVisualStyleBackColor = True
        '
        'frmMelveRoVisible
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(794, 571)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.tabSecurity)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMelveRoVisible"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tabSecurity.ResumeLayout(False)
        Me.pageMasterData.ResumeLayout(False)
        Me.pageSetting.ResumeLayout(False)
        Me.pageMaintain.ResumeLayout(False)
        Me.pageInventory.ResumeLayout(False)
        Me.pageTransaction.ResumeLayout(False)
        Me.pageGenerateData.ResumeLayout(False)
        Me.pageReport.ResumeLayout(False)
        Me.pageInterface.ResumeLayout(False)
        Me.pageSystemSetting.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents tabSecurity As System.Windows.Forms.TabControl
    Friend WithEvents pageInterface As System.Windows.Forms.TabPage
    Friend WithEvents treeInterface As System.Windows.Forms.TreeView
    Friend WithEvents pageMasterData As System.Windows.Forms.TabPage
    Friend WithEvents treeMaster As System.Windows.Forms.TreeView
    Friend WithEvents pageSetting As System.Windows.Forms.TabPage
    Friend WithEvents treeSetting As System.Windows.Forms.TreeView
    Friend WithEvents pageInventory As System.Windows.Forms.TabPage
    Friend WithEvents treeInventory As System.Windows.Forms.TreeView
    Friend WithEvents pageTransaction As System.Windows.Forms.TabPage
    Friend WithEvents treeTransaction As System.Windows.Forms.TreeView
    Friend WithEvents pageReport As System.Windows.Forms.TabPage
    Friend WithEvents treeReport As System.Windows.Forms.TreeView
    Friend WithEvents pageSystemSetting As System.Windows.Forms.TabPage
    Friend WithEvents treeSystem As System.Windows.Forms.TreeView
    Friend WithEvents pageMaintain As System.Windows.Forms.TabPage
    Friend WithEvents pageGenerateData As System.Windows.Forms.TabPage
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents TreeView2 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoFreeVersion As System.Windows.Forms.RadioButton
    Friend WithEvents rdbStandardVersion As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEnterpriseVersion As System.Windows.Forms.RadioButton
    Friend WithEvents rdbProfessionalVersion As System.Windows.Forms.RadioButton
End Class
