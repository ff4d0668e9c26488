Partial Class frmTaskProgram
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtGroupID = New System.Windows.Forms.TextBox
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.tabSecurity = New System.Windows.Forms.TabControl
        Me.pageMasterData = New System.Windows.Forms.TabPage
        Me.chbPrinted01 = New System.Windows.Forms.CheckBox
        Me.chbViewed01 = New System.Windows.Forms.CheckBox
        Me.btnUpdate01 = New System.Windows.Forms.Button
        Me.chbApproved01 = New System.Windows.Forms.CheckBox
        Me.chbDeleted01 = New System.Windows.Forms.CheckBox
        Me.chbModified01 = New System.Windows.Forms.CheckBox
        Me.chbCreated01 = New System.Windows.Forms.CheckBox
        Me.treeMaster = New System.Windows.Forms.TreeView
        Me.pageSetting = New System.Windows.Forms.TabPage
        Me.chbPrinted02 = New System.Windows.Forms.CheckBox
        Me.chbViewed02 = New System.Windows.Forms.CheckBox
        Me.btnUpdate02 = New System.Windows.Forms.Button
        Me.chbApproved02 = New System.Windows.Forms.CheckBox
        Me.chbDeleted02 = New System.Windows.Forms.CheckBox
        Me.chbModified02 = New System.Windows.Forms.CheckBox
        Me.chbCreated02 = New System.Windows.Forms.CheckBox
        Me.treeSetting = New System.Windows.Forms.TreeView
        Me.pageMaintain = New System.Windows.Forms.TabPage
        Me.chbPrinted03 = New System.Windows.Forms.CheckBox
        Me.chbViewed03 = New System.Windows.Forms.CheckBox
        Me.btnUpdate03 = New System.Windows.Forms.Button
        Me.chbApproved03 = New System.Windows.Forms.CheckBox
        Me.chbDeleted03 = New System.Windows.Forms.CheckBox
        Me.chbModified03 = New System.Windows.Forms.CheckBox
        Me.chbCreated03 = New System.Windows.Forms.CheckBox
        Me.treeMaintain = New System.Windows.Forms.TreeView
        Me.pageInventory = New System.Windows.Forms.TabPage
        Me.chbPrinted04 = New System.Windows.Forms.CheckBox
        Me.chbViewed04 = New System.Windows.Forms.CheckBox
        Me.btnUpdate04 = New System.Windows.Forms.Button
        Me.chbApproved04 = New System.Windows.Forms.CheckBox
        Me.chbDeleted04 = New System.Windows.Forms.CheckBox
        Me.chbModified04 = New System.Windows.Forms.CheckBox
        Me.chbCreated04 = New System.Windows.Forms.CheckBox
        Me.treeInventory = New System.Windows.Forms.TreeView
        Me.pageTransaction = New System.Windows.Forms.TabPage
        Me.chbPrinted05 = New System.Windows.Forms.CheckBox
        Me.chbViewed05 = New System.Windows.Forms.CheckBox
        Me.btnUpdate05 = New System.Windows.Forms.Button
        Me.chbApproved05 = New System.Windows.Forms.CheckBox
        Me.chbDeleted05 = New System.Windows.Forms.CheckBox
        Me.chbModified05 = New System.Windows.Forms.CheckBox
        Me.chbCreated05 = New System.Windows.Forms.CheckBox
        Me.treeTransaction = New System.Windows.Forms.TreeView
        Me.pageGenerateData = New System.Windows.Forms.TabPage
        Me.treeGenerateData = New System.Windows.Forms.TreeView
        Me.pageReport = New System.Windows.Forms.TabPage
        Me.treeReport = New System.Windows.Forms.TreeView
        Me.pageInterface = New System.Windows.Forms.TabPage
        Me.chbPrinted10 = New System.Windows.Forms.CheckBox
        Me.chbViewed10 = New System.Windows.Forms.CheckBox
        Me.btnUpdate10 = New System.Windows.Forms.Button
        Me.chbApproved10 = New System.Windows.Forms.CheckBox
        Me.chbDeleted10 = New System.Windows.Forms.CheckBox
        Me.chbModified10 = New System.Windows.Forms.CheckBox
        Me.chbCreated10 = New System.Windows.Forms.CheckBox
        Me.treeInterface = New System.Windows.Forms.TreeView
        Me.pageSystem = New System.Windows.Forms.TabPage
        Me.chbPrinted08 = New System.Windows.Forms.CheckBox
        Me.chbViewed08 = New System.Windows.Forms.CheckBox
        Me.btnUpdate08 = New System.Windows.Forms.Button
        Me.chbApproved08 = New System.Windows.Forms.CheckBox
        Me.chbDeleted08 = New System.Windows.Forms.CheckBox
        Me.chbModified08 = New System.Windows.Forms.CheckBox
        Me.chbCreated08 = New System.Windows.Forms.CheckBox
        Me.treeSystem = New System.Windows.Forms.TreeView
        Me.chbActive = New System.Windows.Forms.CheckBox
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.tabSecurity.SuspendLayout()
        Me.pageMasterData.SuspendLayout()
        Me.pageSetting.SuspendLayout()
        Me.pageMaintain.SuspendLayout()
        Me.pageInventory.SuspendLayout()
        Me.pageTransaction.SuspendLayout()
        Me.pageGenerateData.SuspendLayout()
        Me.pageReport.SuspendLayout()
        Me.pageInterface.SuspendLayout()
        Me.pageSystem.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtGroupID
        '
        Me.txtGroupID.Location = New System.Drawing.Point(538, 50)
        Me.txtGroupID.Name = "txtGroupID"
        Me.txtGroupID.Size = New System.Drawing.Size(80, 21)
        Me.txtGroupID.TabIndex = 5
        Me.txtGroupID.Visible = False
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(100, 50)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(328, 21)
        Me.txtGroupName.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Group Name :"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(707, 534)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(626, 534)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 30)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'tabSecurity
        '
        Me.tabSecurity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSecurity.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabSecurity.Controls.Add(Me.pageMasterData)
        Me.tabSecurity.Controls.Add(Me.pageSetting)
        Me.tabSecurity.Controls.Add(Me.pageMaintain)
        Me.tabSecurity.Controls.Add(Me.pageInventory)
        Me.tabSecurity.Controls.Add(Me.pageTransaction)
        Me.tabSecurity.Controls.Add(Me.pageGenerateData)
        Me.tabSecurity.Controls.Add(Me.pageReport)
        Me.tabSecurity.Controls.Add(Me.pageInterface)
        Me.tabSecurity.Controls.Add(Me.pageSystem)
        Me.tabSecurity.ItemSize = New System.Drawing.Size(54, 21)
        Me.tabSecurity.Location = New System.Drawing.Point(12, 90)
        Me.tabSecurity.Multiline = True
        Me.tabSecurity.Name = "tabSecurity"
        Me.tabSecurity.Padding = New System.Drawing.Point(6, 6)
        Me.tabSecurity.SelectedIndex = 0
        Me.tabSecurity.Size = New System.Drawing.Size(770, 438)
        Me.tabSecurity.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabSecurity.TabIndex = 11
        '
        'pageMasterData
        '
        Me.pageMasterData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageMasterData.Controls.Add(Me.chbPrinted01)
        Me.pageMasterData.Controls.Add(Me.chbViewed01)
        Me.pageMasterData.Controls.Add(Me.btnUpdate01)
        Me.pageMasterData.Controls.Add(Me.chbApproved01)
        Me.pageMasterData.Controls.Add(Me.chbDeleted01)
        Me.pageMasterData.Controls.Add(Me.chbModified01)
        Me.pageMasterData.Controls.Add(Me.chbCreated01)
        Me.pageMasterData.Controls.Add(Me.treeMaster)
        Me.pageMasterData.Location = New System.Drawing.Point(4, 25)
        Me.pageMasterData.Name = "pageMasterData"
        Me.pageMasterData.Padding = New System.Windows.Forms.Padding(3)
        Me.pageMasterData.Size = New System.Drawing.Size(762, 409)
        Me.pageMasterData.TabIndex = 1
        Me.pageMasterData.Text = "Master Data"
        Me.pageMasterData.UseVisualStyleBackColor = True
        '
        'chbPrinted01
        '
        Me.chbPrinted01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbPrinted01.ForeColor = System.Drawing.Color.Red
        Me.chbPrinted01.Location = New System.Drawing.Point(600, 150)
        Me.chbPrinted01.Name = "chbPrinted01"
        Me.chbPrinted01.Size = New System.Drawing.Size(100, 20)
        Me.chbPrinted01.TabIndex = 17
        Me.chbPrinted01.Text = "Printed"
        Me.chbPrinted01.UseVisualStyleBackColor = True
        '
        'chbViewed01
        '
        Me.chbViewed01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbViewed01.Enabled = False
        Me.chbViewed01.ForeColor = System.Drawing.Color.Green
        Me.chbViewed01.Location = New System.Drawing.Point(600, 20)
        Me.chbViewed01.Name = "chbViewed01"
        Me.chbViewed01.Size = New System.Drawing.Size(100, 20)
        Me.chbViewed01.TabIndex = 13
        Me.chbViewed01.Text = "Viewed"
        Me.chbViewed01.UseVisualStyleBackColor = True
        '
        'btnUpdate01
        '
        Me.btnUpdate01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate01.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate01.Location = New System.Drawing.Point(600, 190)
        Me.btnUpdate01.Name = "btnUpdate01"
        Me.btnUpdate01.Size = New System.Drawing.Size(75, 30)
        Me.btnUpdate01.TabIndex = 12
        Me.btnUpdate01.Text = "Update"
        Me.btnUpdate01.UseVisualStyleBackColor = True
        '
        'chbApproved01
        '
        Me.chbApproved01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbApproved01.ForeColor = System.Drawing.Color.Red
        Me.chbApproved01.Location = New System.Drawing.Point(600, 124)
        Me.chbApproved01.Name = "chbApproved01"
        Me.chbApproved01.Size = New System.Drawing.Size(100, 20)
        Me.chbApproved01.TabIndex = 11
        Me.chbApproved01.Text = "Approved"
        Me.chbApproved01.UseVisualStyleBackColor = True
        '
        'chbDeleted01
        '
        Me.chbDeleted01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbDeleted01.Location = New System.Drawing.Point(600, 98)
        Me.chbDeleted01.Name = "chbDeleted01"
        Me.chbDeleted01.Size = New System.Drawing.Size(100, 20)
        Me.chbDeleted01.TabIndex = 10
        Me.chbDeleted01.Text = "Deleted"
        Me.chbDeleted01.UseVisualStyleBackColor = True
        '
        'chbModified01
        '
        Me.chbModified01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbModified01.Location = New System.Drawing.Point(600, 72)
        Me.chbModified01.Name = "chbModified01"
        Me.chbModified01.Size = New System.Drawing.Size(100, 20)
        Me.chbModified01.TabIndex = 9
        Me.chbModified01.Text = "Modified"
        Me.chbModified01.UseVisualStyleBackColor = True
        '
        'chbCreated01
        '
        Me.chbCreated01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbCreated01.Location = New System.Drawing.Point(600, 46)
        Me.chbCreated01.Name = "chbCreated01"
        Me.chbCreated01.Size = New System.Drawing.Size(100, 20)
        Me.chbCreated01.TabIndex = 8
        Me.chbCreated01.Text = "Created"
        Me.chbCreated01.UseVisualStyleBackColor = True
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
        Me.treeMaster.Size = New System.Drawing.Size(558, 395)
        Me.treeMaster.TabIndex = 3
        '
        'pageSetting
        '
        Me.pageSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageSetting.Controls.Add(Me.chbPrinted02)
        Me.pageSetting.Controls.Add(Me.chbViewed02)
        Me.pageSetting.Controls.Add(Me.btnUpdate02)
        Me.pageSetting.Controls.Add(Me.chbApproved02)
        Me.pageSetting.Controls.Add(Me.chbDeleted02)
        Me.pageSetting.Controls.Add(Me.chbModified02)
        Me.pageSetting.Controls.Add(Me.chbCreated02)
        Me.pageSetting.Controls.Add(Me.treeSetting)
        Me.pageSetting.Location = New System.Drawing.Point(4, 25)
        Me.pageSetting.Name = "pageSetting"
        Me.pageSetting.Size = New System.Drawing.Size(762, 409)
        Me.pageSetting.TabIndex = 2
        Me.pageSetting.Text = "Operation Setting"
        Me.pageSetting.UseVisualStyleBackColor = True
        '
        'chbPrinted02
        '
        Me.chbPrinted02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbPrinted02.ForeColor = System.Drawing.Color.Red
        Me.chbPrinted02.Location = New System.Drawing.Point(600, 150)
        Me.chbPrinted02.Name = "chbPrinted02"
        Me.chbPrinted02.Size = New System.Drawing.Size(100, 20)
        Me.chbPrinted02.TabIndex = 18
        Me.chbPrinted02.Text = "Printed"
        Me.chbPrinted02.UseVisualStyleBackColor = True
        '
        'chbViewed02
        '
        Me.chbViewed02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbViewed02.Enabled = False
        Me.chbViewed02.ForeColor = System.Drawing.Color.Green
        Me.chbViewed02.Location = New System.Drawing.Point(600, 20)
        Me.chbViewed02.Name = "chbViewed02"
        Me.chbViewed02.Size = New System.Drawing.Size(100, 20)
        Me.chbViewed02.TabIndex = 14
        Me.chbViewed02.Text = "Viewed"
        Me.chbViewed02.UseVisualStyleBackColor = True
        '
        'btnUpdate02
        '
        Me.btnUpdate02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate02.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate02.Location = New System.Drawing.Point(600, 190)
        Me.btnUpdate02.Name = "btnUpdate02"
        Me.btnUpdate02.Size = New System.Drawing.Size(75, 30)
        Me.btnUpdate02.TabIndex = 13
        Me.btnUpdate02.Text = "Update"
        Me.btnUpdate02.UseVisualStyleBackColor = True
        '
        'chbApproved02
        '
        Me.chbApproved02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbApproved02.ForeColor = System.Drawing.Color.Red
        Me.chbApproved02.Location = New System.Drawing.Point(600, 124)
        Me.chbApproved02.Name = "chbApproved02"
        Me.chbApproved02.Size = New System.Drawing.Size(100, 20)
        Me.chbApproved02.TabIndex = 12
        Me.chbApproved02.Text = "Approved"
        Me.chbApproved02.UseVisualStyleBackColor = True
        '
        'chbDeleted02
        '
        Me.chbDeleted02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbDeleted02.Location = New System.Drawing.Point(600, 98)
        Me.chbDeleted02.Name = "chbDeleted02"
        Me.chbDeleted02.Size = New System.Drawing.Size(100, 20)
        Me.chbDeleted02.TabIndex = 10
        Me.chbDeleted02.Text = "Deleted"
        Me.chbDeleted02.UseVisualStyleBackColor = True
        '
        'chbModified02
        '
        Me.chbModified02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbModified02.Location = New System.Drawing.Point(600, 72)
        Me.chbModified02.Name = "chbModified02"
        Me.chbModified02.Size = New System.Drawing.Size(100, 20)
        Me.chbModified02.TabIndex = 9
        Me.chbModified02.Text = "Modified"
        Me.chbModified02.UseVisualStyleBackColor = True
        '
        'chbCreated02
        '
        Me.chbCreated02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbCreated02.Location = New System.Drawing.Point(600, 46)
        Me.chbCreated02.Name = "chbCreated02"
        Me.chbCreated02.Size = New System.Drawing.Size(100, 20)
        Me.chbCreated02.TabIndex = 8
        Me.chbCreated02.Text = "Created"
        Me.chbCreated02.UseVisualStyleBackColor = True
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
        Me.treeSetting.Size = New System.Drawing.Size(558, 395)
        Me.treeSetting.TabIndex = 4
        '
        'pageMaintain
        '
        Me.pageMaintain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageMaintain.Controls.Add(Me.chbPrinted03)
        Me.pageMaintain.Controls.Add(Me.chbViewed03)
        Me.pageMaintain.Controls.Add(Me.btnUpdate03)
        Me.pageMaintain.Controls.Add(Me.chbApproved03)
        Me.pageMaintain.Controls.Add(Me.chbDeleted03)
        Me.pageMaintain.Controls.Add(Me.chbModified03)
        Me.pageMaintain.Controls.Add(Me.chbCreated03)
        Me.pageMaintain.Controls.Add(Me.treeMaintain)
        Me.pageMaintain.Location = New System.Drawing.Point(4, 25)
        Me.pageMaintain.Name = "pageMaintain"
        Me.pageMaintain.Size = New System.Drawing.Size(762, 409)
        Me.pageMaintain.TabIndex = 4
        Me.pageMaintain.Text = "Maintain"
        Me.pageMaintain.UseVisualStyleBackColor = True
        '
        'chbPrinted03
        '
        Me.chbPrinted03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbPrinted03.ForeColor = System.Drawing.Color.Red
        Me.chbPrinted03.Location = New System.Drawing.Point(600, 150)
        Me.chbPrinted03.Name = "chbPrinted03"
        Me.chbPrinted03.Size = New System.Drawing.Size(100, 20)
        Me.chbPrinted03.TabIndex = 23
        Me.chbPrinted03.Text = "Printed"
        Me.chbPrinted03.UseVisualStyleBackColor = True
        '
        'chbViewed03
        '
        Me.chbViewed03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbViewed03.Enabled = False
        Me.chbViewed03.ForeColor = System.Drawing.Color.Green
        Me.chbViewed03.Location = New System.Drawing.Point(600, 20)
        Me.chbViewed03.Name = "chbViewed03"
        Me.chbViewed03.Size = New System.Drawing.Size(100, 20)
        Me.chbViewed03.TabIndex = 22
        Me.chbViewed03.Text = "Viewed"
        Me.chbViewed03.UseVisualStyleBackColor = True
        '
        'btnUpdate03
        '
        Me.btnUpdate03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate03.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate03.Location = New System.Drawing.Point(600, 190)
        Me.btnUpdate03.Name = "btnUpdate03"
        Me.btnUpdate03.Size = New System.Drawing.Size(75, 30)
        Me.btnUpdate03.TabIndex = 21
        Me.btnUpdate03.Text = "Update"
        Me.btnUpdate03.UseVisualStyleBackColor = True
        '
        'chbApproved03
        '
        Me.chbApproved03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbApproved03.ForeColor = System.Drawing.Color.Red
        Me.chbApproved03.Location = New System.Drawing.Point(600, 124)
        Me.chbApproved03.Name = "chbApproved03"
        Me.chbApproved03.Size = New System.Drawing.Size(157, 20)
        Me.chbApproved03.TabIndex = 20
        Me.chbApproved03.Text = "Approved"
        Me.chbApproved03.UseVisualStyleBackColor = True
        '
        'chbDeleted03
        '
        Me.chbDeleted03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbDeleted03.Location = New System.Drawing.Point(600, 98)
        Me.chbDeleted03.Name = "chbDeleted03"
        Me.chbDeleted03.Size = New System.Drawing.Size(100, 20)
        Me.chbDeleted03.TabIndex = 19
        Me.chbDeleted03.Text = "Deleted"
        Me.chbDeleted03.UseVisualStyleBackColor = True
        '
        'chbModified03
        '
        Me.chbModified03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbModified03.Location = New System.Drawing.Point(600, 72)
        Me.chbModified03.Name = "chbModified03"
        Me.chbModified03.Size = New System.Drawing.Size(100, 20)
        Me.chbModified03.TabIndex = 18
        Me.chbModified03.Text = "Modified"
        Me.chbModified03.UseVisualStyleBackColor = True
        '
        'chbCreated03
        '
        Me.chbCreated03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbCreated03.Location = New System.Drawing.Point(600, 46)
        Me.chbCreated03.Name = "chbCreated03"
        Me.chbCreated03.Size = New System.Drawing.Size(100, 20)
        Me.chbCreated03.TabIndex = 17
        Me.chbCreated03.Text = "Created"
        Me.chbCreated03.UseVisualStyleBackColor = True
        '
        'treeMaintain
        '
        Me.treeMaintain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeMaintain.CheckBoxes = True
        Me.treeMaintain.FullRowSelect = True
        Me.treeMaintain.Location = New System.Drawing.Point(6, 6)
        Me.treeMaintain.Name = "treeMaintain"
        Me.treeMaintain.Size = New System.Drawing.Size(558, 395)
        Me.treeMaintain.TabIndex = 5
        '
        'pageInventory
        '
        Me.pageInventory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageInventory.Controls.Add(Me.chbPrinted04)
        Me.pageInventory.Controls.Add(Me.chbViewed04)
        Me.pageInventory.Controls.Add(Me.btnUpdate04)
        Me.pageInventory.Controls.Add(Me.chbApproved04)
        Me.pageInventory.Controls.Add(Me.chbDeleted04)
        Me.pageInventory.Controls.Add(Me.chbModified04)
        Me.pageInventory.Controls.Add(Me.chbCreated04)
        Me.pageInventory.Controls.Add(Me.treeInventory)
        Me.pageInventory.Location = New System.Drawing.Point(4, 25)
        Me.pageInventory.Name = "pageInventory"
        Me.pageInventory.Size = New System.Drawing.Size(762, 409)
        Me.pageInventory.TabIndex = 3
        Me.pageInventory.Text = "Inventory"
        Me.pageInventory.UseVisualStyleBackColor = True
        '
        'chbPrinted04
        '
        Me.chbPrinted04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbPrinted04.ForeColor = System.Drawing.Color.Red
        Me.chbPrinted04.Location = New System.Drawing.Point(600, 150)
        Me.chbPrinted04.Name = "chbPrinted04"
        Me.chbPrinted04.Size = New System.Drawing.Size(100, 20)
        Me.chbPrinted04.TabIndex = 16
        Me.chbPrinted04.Text = "Printed"
        Me.chbPrinted04.UseVisualStyleBackColor = True
        '
        'chbViewed04
        '
        Me.chbViewed04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbViewed04.Enabled = False
        Me.chbViewed04.ForeColor = System.Drawing.Color.Green
        Me.chbViewed04.Location = New System.Drawing.Point(600, 20)
        Me.chbViewed04.Name = "chbViewed04"
        Me.chbViewed04.Size = New System.Drawing.Size(100, 20)
        Me.chbViewed04.TabIndex = 15
        Me.chbViewed04.Text = "Viewed"
        Me.chbViewed04.UseVisualStyleBackColor = True
        '
        'btnUpdate04
        '
        Me.btnUpdate04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate04.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate04.Location = New System.Drawing.Point(600, 190)
        Me.btnUpdate04.Name = "btnUpdate04"
        Me.btnUpdate04.Size = New System.Drawing.Size(75, 30)
        Me.btnUpdate04.TabIndex = 14
        Me.btnUpdate04.Text = "Update"
        Me.btnUpdate04.UseVisualStyleBackColor = True
        '
        'chbApproved04
        '
        Me.chbApproved04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbApproved04.ForeColor = System.Drawing.Color.Red
        Me.chbApproved04.Location = New System.Drawing.Point(600, 124)
        Me.chbApproved04.Name = "chbApproved04"
        Me.chbApproved04.Size = New System.Drawing.Size(100, 20)
        Me.chbApproved04.TabIndex = 13
        Me.chbApproved04.Text = "Approved"
        Me.chbApproved04.UseVisualStyleBackColor = True
        '
        'chbDeleted04
        '
        Me.chbDeleted04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbDeleted04.Location = New System.Drawing.Point(600, 98)
        Me.chbDeleted04.Name = "chbDeleted04"
        Me.chbDeleted04.Size = New System.Drawing.Size(100, 20)
        Me.chbDeleted04.TabIndex = 10
        Me.chbDeleted04.Text = "Deleted"
        Me.chbDeleted04.UseVisualStyleBackColor = True
        '
        'chbModified04
        '
        Me.chbModified04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbModified04.Location = New System.Drawing.Point(600, 72)
        Me.chbModified04.Name = "chbModified04"
        Me.chbModified04.Size = New System.Drawing.Size(100, 20)
        Me.chbModified04.TabIndex = 9
        Me.chbModified04.Text = "Modified"
        Me.chbModified04.UseVisualStyleBackColor = True
        '
        'chbCreated04
        '
        Me.chbCreated04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbCreated04.Location = New System.Drawing.Point(600, 46)
        Me.chbCreated04.Name = "chbCreated04"
        Me.chbCreated04.Size = New System.Drawing.Size(100, 20)
        Me.chbCreated04.TabIndex = 8
        Me.chbCreated04.Text = "Created"
        Me.chbCreated04.UseVisualStyleBackColor = True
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
        Me.treeInventory.Size = New System.Drawing.Size(558, 395)
        Me.treeInventory.TabIndex = 4
        '
        'pageTransaction
        '
        Me.pageTransaction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageTransaction.Controls.Add(Me.chbPrinted05)
        Me.pageTransaction.Controls.Add(Me.chbViewed05)
        Me.pageTransaction.Controls.Add(Me.btnUpdate05)
        Me.pageTransaction.Controls.Add(Me.chbApproved05)
        Me.pageTransaction.Controls.Add(Me.chbDeleted05)
        Me.pageTransaction.Controls.Add(Me.chbModified05)
        Me.pageTransaction.Controls.Add(Me.chbCreated05)
        Me.pageTransaction.Controls.Add(Me.treeTransaction)
        Me.pageTransaction.Location = New System.Drawing.Point(4, 25)
        Me.pageTransaction.Name = "pageTransaction"
        Me.pageTransaction.Size = New System.Drawing.Size(762, 409)
        Me.pageTransaction.TabIndex = 5
        Me.pageTransaction.Text = "PDA Transaction"
        Me.pageTransaction.UseVisualStyleBackColor = True
        '
        'chbPrinted05
        '
        Me.chbPrinted05.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbPrinted05.ForeColor = System.Drawing.Color.Red
        Me.chbPrinted05.Location = New System.Drawing.Point(600, 150)
        Me.chbPrinted05.Name = "chbPrinted05"
        Me.chbPrinted05.Size = New System.Drawing.Size(100, 20)
        Me.chbPrinted05.TabIndex = 18
        Me.chbPrinted05.Text = "Printed"
        Me.chbPrinted05.UseVisualStyleBackColor = True
        '
        'chbViewed05
        '
        Me.chbViewed05.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbViewed05.Enabled = False
        Me.chbViewed05.ForeColor = System.Drawing.Color.Green
        Me.chbViewed05.Location = New System.Drawing.Point(600, 20)
        Me.chbViewed05.Name = "chbViewed05"
        Me.chbViewed05.Size = New System.Drawing.Size(100, 20)
        Me.chbViewed05.TabIndex = 16
        Me.chbViewed05.Text = "Viewed"
        Me.chbViewed05.UseVisualStyleBackColor = True
        '
        'btnUpdate05
        '
        Me.btnUpdate05.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate05.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate05.Location = New System.Drawing.Point(600, 190)
        Me.btnUpdate05.Name = "btnUpdate05"
        Me.btnUpdate05.Size = New System.Drawing.Size(75, 30)
        Me.btnUpdate05.TabIndex = 15
        Me.btnUpdate05.Text = "Update"
        Me.btnUpdate05.UseVisualStyleBackColor = True
        '
        'chbApproved05
        '
        Me.chbApproved05.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbApproved05.ForeColor = System.Drawing.Color.Red
        Me.chbApproved05.Location = New System.Drawing.Point(600, 124)
        Me.chbApproved05.Name = "chbApproved05"
        Me.chbApproved05.Size = New System.Drawing.Size(100, 20)
        Me.chbApproved05.TabIndex = 14
        Me.chbApproved05.Text = "Approved"
        Me.chbApproved05.UseVisualStyleBackColor = True
        '
        'chbDeleted05
        '
        Me.chbDeleted05.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbDeleted05.Location = New System.Drawing.Point(600, 98)
        Me.chbDeleted05.Name = "chbDeleted05"
        Me.chbDeleted05.Size = New System.Drawing.Size(100, 20)
        Me.chbDeleted05.TabIndex = 10
        Me.chbDeleted05.Text = "Deleted"
        Me.chbDeleted05.UseVisualStyleBackColor = True
        '
        'chbModified05
        '
        Me.chbModified05.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbModified05.Location = New System.Drawing.Point(600, 72)
        Me.chbModified05.Name = "chbModified05"
        Me.chbModified05.Size = New System.Drawing.Size(100, 20)
        Me.chbModified05.TabIndex = 9
        Me.chbModified05.Text = "Modified"
        Me.chbModified05.UseVisualStyleBackColor = True
        '
        'chbCreated05
        '
        Me.chbCreated05.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbCreated05.Location = New System.Drawing.Point(600, 46)
        Me.chbCreated05.Name = "chbCreated05"
        Me.chbCreated05.Size = New System.Drawing.Size(100, 20)
        Me.chbCreated05.TabIndex = 8
        Me.chbCreated05.Text = "Created"
        Me.chbCreated05.UseVisualStyleBackColor = True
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
        Me.treeTransaction.Size = New System.Drawing.Size(558, 395)
        Me.treeTransaction.TabIndex = 4
        '
        'pageGenerateData
        '
        Me.pageGenerateData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageGenerateData.Controls.Add(Me.treeGenerateData)
        Me.pageGenerateData.Location = New System.Drawing.Point(4, 25)
        Me.pageGenerateData.Name = "pageGenerateData"
        Me.pageGenerateData.Size = New System.Drawing.Size(762, 409)
        Me.pageGenerateData.TabIndex = 8
        Me.pageGenerateData.Text = "Generate Data"
        Me.pageGenerateData.UseVisualStyleBackColor = True
        '
        'treeGenerateData
        '
        Me.treeGenerateData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeGenerateData.CheckBoxes = True
        Me.treeGenerateData.FullRowSelect = True
        Me.treeGenerateData.Location = New System.Drawing.Point(6, 6)
        Me.treeGenerateData.Name = "treeGenerateData"
        Me.treeGenerateData.Size = New System.Drawing.Size(556, 393)
        Me.treeGenerateData.TabIndex = 5
        '
        'pageReport
        '
        Me.pageReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageReport.Controls.Add(Me.treeReport)
        Me.pageReport.Location = New System.Drawing.Point(4, 25)
        Me.pageReport.Name = "pageReport"
        Me.pageReport.Size = New System.Drawing.Size(762, 409)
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
        Me.treeReport.Size = New System.Drawing.Size(558, 395)
        Me.treeReport.TabIndex = 4
        '
        'pageInterface
        '
        Me.pageInterface.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageInterface.Controls.Add(Me.chbPrinted10)
        Me.pageInterface.Controls.Add(Me.chbViewed10)
        Me.pageInterface.Controls.Add(Me.btnUpdate10)
        Me.pageInterface.Controls.Add(Me.chbApproved10)
        Me.pageInterface.Controls.Add(Me.chbDeleted10)
        Me.pageInterface.Controls.Add(Me.chbModified10)
        Me.pageInterface.Controls.Add(Me.chbCreated10)
        Me.pageInterface.Controls.Add(Me.treeInterface)
        Me.pageInterface.Location = New System.Drawing.Point(4, 25)
        Me.pageInterface.Name = "pageInterface"
        Me.pageInterface.Padding = New System.Windows.Forms.Padding(3)
        Me.pageInterface.Size = New System.Drawing.Size(762, 409)
        Me.pageInterface.TabIndex = 0
        Me.pageInterface.Text = "Import / Export"
        Me.pageInterface.UseVisualStyleBackColor = True
        '
        'chbPrinted10
        '
        Me.chbPrinted10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbPrinted10.ForeColor = System.Drawing.Color.Red
        Me.chbPrinted10.Location = New System.Drawing.Point(600, 150)
        Me.chbPrinted10.Name = "chbPrinted10"
        Me.chbPrinted10.Size = New System.Drawing.Size(100, 20)
        Me.chbPrinted10.TabIndex = 18
        Me.chbPrinted10.Text = "Printed"
        Me.chbPrinted10.UseVisualStyleBackColor = True
        '
        'chbViewed10
        '
        Me.chbViewed10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbViewed10.Enabled = False
        Me.chbViewed10.ForeColor = System.Drawing.Color.Green
        Me.chbViewed10.Location = New System.Drawing.Point(600, 20)
        Me.chbViewed10.Name = "chbViewed10"
        Me.chbViewed10.Size = New System.Drawing.Size(100, 20)
        Me.chbViewed10.TabIndex = 10
        Me.chbViewed10.Text = "Viewed"
        Me.chbViewed10.UseVisualStyleBackColor = True
        '
        'btnUpdate10
        '
        Me.btnUpdate10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate10.Location = New System.Drawing.Point(600, 190)
        Me.btnUpdate10.Name = "btnUpdate10"
        Me.btnUpdate10.Size = New System.Drawing.Size(75, 30)
        Me.btnUpdate10.TabIndex = 9
        Me.btnUpdate10.Text = "Update"
        Me.btnUpdate10.UseVisualStyleBackColor = True
        '
        'chbApproved10
        '
        Me.chbApproved10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbApproved10.ForeColor = System.Drawing.Color.Red
        Me.chbApproved10.Location = New System.Drawing.Point(600, 124)
        Me.chbApproved10.Name = "chbApproved10"
        Me.chbApproved10.Size = New System.Drawing.Size(100, 20)
        Me.chbApproved10.TabIndex = 8
        Me.chbApproved10.Text = "Approved"
        Me.chbApproved10.UseVisualStyleBackColor = True
        '
        'chbDeleted10
        '
        Me.chbDeleted10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbDeleted10.Location = New System.Drawing.Point(600, 98)
        Me.chbDeleted10.Name = "chbDeleted10"
        Me.chbDeleted10.Size = New System.Drawing.Size(100, 20)
        Me.chbDeleted10.TabIndex = 7
        Me.chbDeleted10.Text = "Deleted"
        Me.chbDeleted10.UseVisualStyleBackColor = True
        '
        'chbModified10
        '
        Me.chbModified10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbModified10.Location = New System.Drawing.Point(600, 72)
        Me.chbModified10.Name = "chbModified10"
        Me.chbModified10.Size = New System.Drawing.Size(100, 20)
        Me.chbModified10.TabIndex = 6
        Me.chbModified10.Text = "Modified"
        Me.chbModified10.UseVisualStyleBackColor = True
        '
        'chbCreated10
        '
        Me.chbCreated10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbCreated10.Location = New System.Drawing.Point(600, 46)
        Me.chbCreated10.Name = "chbCreated10"
        Me.chbCreated10.Size = New System.Drawing.Size(100, 20)
        Me.chbCreated10.TabIndex = 5
        Me.chbCreated10.Text = "Created"
        Me.chbCreated10.UseVisualStyleBackColor = True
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
        Me.treeInterface.Size = New System.Drawing.Size(558, 395)
        Me.treeInterface.TabIndex = 4
        '
        'pageSystem
        '
        Me.pageSystem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pageSystem.Controls.Add(Me.chbPrinted08)
        Me.pageSystem.Controls.Add(Me.chbViewed08)
        Me.pageSystem.Controls.Add(Me.btnUpdate08)
        Me.pageSystem.Controls.Add(Me.chbApproved08)
        Me.pageSystem.Controls.Add(Me.chbDeleted08)
        Me.pageSystem.Controls.Add(Me.chbModified08)
        Me.pageSystem.Controls.Add(Me.chbCreated08)
        Me.pageSystem.Controls.Add(Me.treeSystem)
        Me.pageSystem.Location = New System.Drawing.Point(4, 25)
        Me.pageSystem.Name = "pageSystem"
        Me.pageSystem.Size = New System.Drawing.Size(762, 409)
        Me.pageSystem.TabIndex = 7
        Me.pageSystem.Text = "System Setting"
        Me.pageSystem.UseVisualStyleBackColor = True
        '
        'chbPrinted08
        '
        Me.chbPrinted08.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbPrinted08.ForeColor = System.Drawing.Color.Red
        Me.chbPrinted08.Location = New System.Drawing.Point(600, 150)
        Me.chbPrinted08.Name = "chbPrinted08"
        Me.chbPrinted08.Size = New System.Drawing.Size(100, 20)
        Me.chbPrinted08.TabIndex = 18
        Me.chbPrinted08.Text = "Printed"
        Me.chbPrinted08.UseVisualStyleBackColor = True
        '
        'chbViewed08
        '
        Me.chbViewed08.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbViewed08.Enabled = False
        Me.chbViewed08.ForeColor = System.Drawing.Color.Green
        Me.chbViewed08.Location = New System.Drawing.Point(600, 20)
        Me.chbViewed08.Name = "chbViewed08"
        Me.chbViewed08.Size = New System.Drawing.Size(100, 20)
        Me.chbViewed08.TabIndex = 17
        Me.chbViewed08.Text = "Viewed"
        Me.chbViewed08.UseVisualStyleBackColor = True
        '
        'btnUpdate08
        '
        Me.btnUpdate08.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate08.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate08.Location = New System.Drawing.Point(600, 190)
        Me.btnUpdate08.Name = "btnUpdate08"
        Me.btnUpdate08.Size = New System.Drawing.Size(75, 30)
        Me.btnUpdate08.TabIndex = 16
        Me.btnUpdate08.Text = "Update"
        Me.btnUpdate08.UseVisualStyleBackColor = True
        '
        'chbApproved08
        '
        Me.chbApproved08.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbApproved08.ForeColor = System.Drawing.Color.Red
        Me.chbApproved08.Location = New System.Drawing.Point(600, 124)
        Me.chbApproved08.Name = "chbApproved08"
        Me.chbApproved08.Size = New System.Drawing.Size(100, 20)
        Me.chbApproved08.TabIndex = 15
        Me.chbApproved08.Text = "Approved"
        Me.chbApproved08.UseVisualStyleBackColor = True
        '
        'chbDeleted08
        '
        Me.chbDeleted08.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbDeleted08.Location = New System.Drawing.Point(600, 98)
        Me.chbDeleted08.Name = "chbDeleted08"
        Me.chbDeleted08.Size = New System.Drawing.Size(100, 20)
        Me.chbDeleted08.TabIndex = 10
        Me.chbDeleted08.Text = "Deleted"
        Me.chbDeleted08.UseVisualStyleBackColor = True
        '
        'chbModified08
        '
        Me.chbModified08.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbModified08.Location = New System.Drawing.Point(600, 72)
        Me.chbModified08.Name = "chbModified08"
        Me.chbModified08.Size = New System.Drawing.Size(100, 20)
        Me.chbModified08.TabIndex = 9
        Me.chbModified08.Text = "Modified"
        Me.chbModified08.UseVisualStyleBackColor = True
        '
        'chbCreated08
        '
        Me.chbCreated08.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbCreated08.Location = New System.Drawing.Point(600, 46)
        Me.chbCreated08.Name = "chbCreated08"
        Me.chbCreated08.Size = New System.Drawing.Size(100, 20)
        Me.chbCreated08.TabIndex = 8
        Me.chbCreated08.Text = "Created"
        Me.chbCreated08.UseVisualStyleBackColor = True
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
        Me.treeSystem.Size = New System.Drawing.Size(558, 395)
        Me.treeSystem.TabIndex = 4
        '
        'chbActive
        '
        Me.chbActive.AutoSize = True
        Me.chbActive.Location = New System.Drawing.Point(457, 52)
        Me.chbActive.Name = "chbActive"
        Me.chbActive.Size = New System.Drawing.Size(56, 17)
        Me.chbActive.TabIndex = 12
        Me.chbActive.Text = "Active"
        Me.chbActive.UseVisualStyleBackColor = True
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(794, 30)
        Me.XpCaption1.TabIndex = 13
        Me.XpCaption1.Text = "Create Group Account"
        '
        'frmTaskProgram
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(794, 576)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.chbActive)
        Me.Controls.Add(Me.tabSecurity)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtGroupID)
        Me.Controls.Add(Me.txtGroupName)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaskProgram"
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
        Me.pageSystem.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
