Partial Class frmSetupProm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupProm))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.btnPromOrdering = New System.Windows.Forms.Button()
        Me.gboxRewardEffectiveDate = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtUseEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtUseStartDate = New System.Windows.Forms.DateTimePicker()
        Me.chbUseAlway = New System.Windows.Forms.CheckBox()
        Me.gboxTarget = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTargetAmt = New System.Windows.Forms.TextBox()
        Me.txtTargetQty = New System.Windows.Forms.TextBox()
        Me.btnAttribute = New System.Windows.Forms.Button()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnApproved = New System.Windows.Forms.Button()
        Me.xcpName = New SteepValley.Windows.Forms.XPCaption()
        Me.gboxAccount = New System.Windows.Forms.GroupBox()
        Me.btnEditBudget = New System.Windows.Forms.Button()
        Me.btnNewBudget = New System.Windows.Forms.Button()
        Me.lblCostCenterCode = New System.Windows.Forms.Label()
        Me.lblSubAccCode = New System.Windows.Forms.Label()
        Me.lblAccCode = New System.Windows.Forms.Label()
        Me.lblBudgetDesc = New System.Windows.Forms.Label()
        Me.btnBudgetLookup = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBudgetCode = New System.Windows.Forms.TextBox()
        Me.gboxEffectiveDate = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker()
        Me.chkAlway = New System.Windows.Forms.CheckBox()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericPriority = New System.Windows.Forms.NumericUpDown()
        Me.LabelPriority = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtPromDesc = New System.Windows.Forms.TextBox()
        Me.btnLookupProm = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtPromNo = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnViewStep = New System.Windows.Forms.Button()
        Me.GroupPromItem = New System.Windows.Forms.GroupBox()
        Me.PanelItemPromDtl = New System.Windows.Forms.Panel()
        Me.btnEditItem = New System.Windows.Forms.Button()
        Me.btnEditGroup = New System.Windows.Forms.Button()
        Me.btnNewGroup = New System.Windows.Forms.Button()
        Me.chkPerPC = New System.Windows.Forms.CheckBox()
        Me.btnPromStep = New System.Windows.Forms.Button()
        Me.LabelDiscForDesc = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbDiscFor = New System.Windows.Forms.ComboBox()
        Me.LabelDiscFor = New System.Windows.Forms.Label()
        Me.cmbBreakBy = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnRemoveItem = New System.Windows.Forms.Button()
        Me.btnItemLookup = New System.Windows.Forms.Button()
        Me.lbItemDesc = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ItemGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuViewStep = New System.Windows.Forms.MenuItem()
        Me.btnAddItem = New System.Windows.Forms.Button()
        Me.pnlHeader.SuspendLayout()
        Me.gboxRewardEffectiveDate.SuspendLayout()
        Me.gboxTarget.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.gboxAccount.SuspendLayout()
        Me.gboxEffectiveDate.SuspendLayout()
        CType(Me.NumericPriority, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupPromItem.SuspendLayout()
        Me.PanelItemPromDtl.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.LightGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.btnPromOrdering)
        Me.pnlHeader.Controls.Add(Me.gboxRewardEffectiveDate)
        Me.pnlHeader.Controls.Add(Me.gboxTarget)
        Me.pnlHeader.Controls.Add(Me.btnAttribute)
        Me.pnlHeader.Controls.Add(Me.pnlButton)
        Me.pnlHeader.Controls.Add(Me.btnApproved)
        Me.pnlHeader.Controls.Add(Me.xcpName)
        Me.pnlHeader.Controls.Add(Me.gboxAccount)
        Me.pnlHeader.Controls.Add(Me.gboxEffectiveDate)
        Me.pnlHeader.Controls.Add(Me.txtNote)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.NumericPriority)
        Me.pnlHeader.Controls.Add(Me.LabelPriority)
        Me.pnlHeader.Controls.Add(Me.Label24)
        Me.pnlHeader.Controls.Add(Me.txtPromDesc)
        Me.pnlHeader.Controls.Add(Me.btnLookupProm)
        Me.pnlHeader.Controls.Add(Me.txtPromNo)
        Me.pnlHeader.Controls.Add(Me.Label13)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(994, 340)
        Me.pnlHeader.TabIndex = 0
        '
        'btnPromOrdering
        '
        Me.btnPromOrdering.BackColor = System.Drawing.SystemColors.Control
        Me.btnPromOrdering.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPromOrdering.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPromOrdering.ForeColor = System.Drawing.Color.Red
        Me.btnPromOrdering.Location = New System.Drawing.Point(233, 46)
        Me.btnPromOrdering.Name = "btnPromOrdering"
        Me.btnPromOrdering.Size = New System.Drawing.Size(200, 30)
        Me.btnPromOrdering.TabIndex = 43
        Me.btnPromOrdering.Text = "Promotion Ordering <  >"
        Me.btnPromOrdering.UseVisualStyleBackColor = False
        '
        'gboxRewardEffectiveDate
        '
        Me.gboxRewardEffectiveDate.Controls.Add(Me.Label10)
        Me.gboxRewardEffectiveDate.Controls.Add(Me.Label11)
        Me.gboxRewardEffectiveDate.Controls.Add(Me.dtUseEndDate)
        Me.gboxRewardEffectiveDate.Controls.Add(Me.dtUseStartDate)
        Me.gboxRewardEffectiveDate.Controls.Add(Me.chbUseAlway)
        Me.gboxRewardEffectiveDate.Location = New System.Drawing.Point(59, 241)
        Me.gboxRewardEffectiveDate.Name = "gboxRewardEffectiveDate"
        Me.gboxRewardEffectiveDate.Size = New System.Drawing.Size(435, 50)
        Me.gboxRewardEffectiveDate.TabIndex = 40
        Me.gboxRewardEffectiveDate.TabStop = False
        Me.gboxRewardEffectiveDate.Text = "Reward Effective Date"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(264, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "To :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(92, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "From :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtUseEndDate
        '
        Me.dtUseEndDate.CustomFormat = "dd MMMM yyyy"
        Me.dtUseEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtUseEndDate.Location = New System.Drawing.Point(310, 20)
        Me.dtUseEndDate.Name = "dtUseEndDate"
        Me.dtUseEndDate.Size = New System.Drawing.Size(120, 21)
        Me.dtUseEndDate.TabIndex = 1
        '
        'dtUseStartDate
        '
        Me.dtUseStartDate.CustomFormat = "dd MMMM yyyy"
        Me.dtUseStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtUseStartDate.Location = New System.Drawing.Point(138, 20)
        Me.dtUseStartDate.Name = "dtUseStartDate"
        Me.dtUseStartDate.Size = New System.Drawing.Size(120, 21)
        Me.dtUseStartDate.TabIndex = 0
        '
        'chbUseAlway
        '
        Me.chbUseAlway.Location = New System.Drawing.Point(6, 19)
        Me.chbUseAlway.Name = "chbUseAlway"
        Me.chbUseAlway.Size = New System.Drawing.Size(80, 24)
        Me.chbUseAlway.TabIndex = 9
        Me.chbUseAlway.Text = "All Time"
        '
        'gboxTarget
        '
        Me.gboxTarget.Controls.Add(Me.Label9)
        Me.gboxTarget.Controls.Add(Me.Label1)
        Me.gboxTarget.Controls.Add(Me.txtTargetAmt)
        Me.gboxTarget.Controls.Add(Me.txtTargetQty)
        Me.gboxTarget.Location = New System.Drawing.Point(541, 244)
        Me.gboxTarget.Name = "gboxTarget"
        Me.gboxTarget.Size = New System.Drawing.Size(440, 46)
        Me.gboxTarget.TabIndex = 39
        Me.gboxTarget.TabStop = False
        Me.gboxTarget.Text = "Target"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(185, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Amount :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Quantity :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTargetAmt
        '
        Me.txtTargetAmt.Location = New System.Drawing.Point(253, 16)
        Me.txtTargetAmt.MaxLength = 30
        Me.txtTargetAmt.Name = "txtTargetAmt"
        Me.txtTargetAmt.Size = New System.Drawing.Size(100, 21)
        Me.txtTargetAmt.TabIndex = 8
        Me.txtTargetAmt.Text = "0.00"
        Me.txtTargetAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTargetQty
        '
        Me.txtTargetQty.Location = New System.Drawing.Point(79, 16)
        Me.txtTargetQty.MaxLength = 30
        Me.txtTargetQty.Name = "txtTargetQty"
        Me.txtTargetQty.Size = New System.Drawing.Size(100, 21)
        Me.txtTargetQty.TabIndex = 7
        Me.txtTargetQty.Text = "0.00"
        Me.txtTargetQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnAttribute
        '
        Me.btnAttribute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAttribute.BackColor = System.Drawing.SystemColors.Control
        Me.btnAttribute.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAttribute.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnAttribute.Location = New System.Drawing.Point(681, 303)
        Me.btnAttribute.Name = "btnAttribute"
        Me.btnAttribute.Size = New System.Drawing.Size(300, 30)
        Me.btnAttribute.TabIndex = 38
        Me.btnAttribute.TabStop = False
        Me.btnAttribute.Text = "Select Customer for Promotion"
        Me.btnAttribute.UseVisualStyleBackColor = False
        '
        'pnlButton
        '
        Me.pnlButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButton.Controls.Add(Me.btnNew)
        Me.pnlButton.Controls.Add(Me.btnEdit)
        Me.pnlButton.Controls.Add(Me.btnSave)
        Me.pnlButton.Controls.Add(Me.btnDelete)
        Me.pnlButton.Controls.Add(Me.btnClose)
        Me.pnlButton.Controls.Add(Me.btnPrint)
        Me.pnlButton.Location = New System.Drawing.Point(441, 3)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(548, 36)
        Me.pnlButton.TabIndex = 36
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNew.Location = New System.Drawing.Point(30, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(80, 30)
        Me.btnNew.TabIndex = 14
        Me.btnNew.TabStop = False
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(116, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 30)
        Me.btnEdit.TabIndex = 15
        Me.btnEdit.TabStop = False
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(374, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 30)
        Me.btnSave.TabIndex = 17
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(202, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 30)
        Me.btnDelete.TabIndex = 18
        Me.btnDelete.TabStop = False
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnClose.Location = New System.Drawing.Point(460, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 30)
        Me.btnClose.TabIndex = 19
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(288, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 30)
        Me.btnPrint.TabIndex = 20
        Me.btnPrint.TabStop = False
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.Red
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(309, 6)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(80, 30)
        Me.btnApproved.TabIndex = 32
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'xcpName
        '
        Me.xcpName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xcpName.Location = New System.Drawing.Point(3, 6)
        Me.xcpName.Name = "xcpName"
        Me.xcpName.Size = New System.Drawing.Size(300, 30)
        Me.xcpName.TabIndex = 35
        Me.xcpName.Text = "  Setup Item Promotion"
        '
        'gboxAccount
        '
        Me.gboxAccount.Controls.Add(Me.btnEditBudget)
        Me.gboxAccount.Controls.Add(Me.btnNewBudget)
        Me.gboxAccount.Controls.Add(Me.lblCostCenterCode)
        Me.gboxAccount.Controls.Add(Me.lblSubAccCode)
        Me.gboxAccount.Controls.Add(Me.lblAccCode)
        Me.gboxAccount.Controls.Add(Me.lblBudgetDesc)
        Me.gboxAccount.Controls.Add(Me.btnBudgetLookup)
        Me.gboxAccount.Controls.Add(Me.Label8)
        Me.gboxAccount.Controls.Add(Me.Label7)
        Me.gboxAccount.Controls.Add(Me.Label3)
        Me.gboxAccount.Controls.Add(Me.Label2)
        Me.gboxAccount.Controls.Add(Me.txtBudgetCode)
        Me.gboxAccount.Location = New System.Drawing.Point(541, 58)
        Me.gboxAccount.Name = "gboxAccount"
        Me.gboxAccount.Size = New System.Drawing.Size(440, 180)
        Me.gboxAccount.TabIndex = 34
        Me.gboxAccount.TabStop = False
        Me.gboxAccount.Text = "Account"
        '
        'btnEditBudget
        '
        Me.btnEditBudget.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditBudget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditBudget.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEditBudget.Location = New System.Drawing.Point(332, 17)
        Me.btnEditBudget.Name = "btnEditBudget"
        Me.btnEditBudget.Size = New System.Drawing.Size(100, 24)
        Me.btnEditBudget.TabIndex = 23
        Me.btnEditBudget.TabStop = False
        Me.btnEditBudget.Text = "Edit Budget"
        Me.btnEditBudget.UseVisualStyleBackColor = False
        '
        'btnNewBudget
        '
        Me.btnNewBudget.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewBudget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNewBudget.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNewBudget.Location = New System.Drawing.Point(226, 17)
        Me.btnNewBudget.Name = "btnNewBudget"
        Me.btnNewBudget.Size = New System.Drawing.Size(100, 24)
        Me.btnNewBudget.TabIndex = 22
        Me.btnNewBudget.TabStop = False
        Me.btnNewBudget.Text = "New Budget"
        Me.btnNewBudget.UseVisualStyleBackColor = False
        '
        'lblCostCenterCode
        '
        Me.lblCostCenterCode.BackColor = System.Drawing.SystemColors.Info
        Me.lblCostCenterCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCostCenterCode.Location = New System.Drawing.Point(120, 140)
        Me.lblCostCenterCode.Name = "lblCostCenterCode"
        Me.lblCostCenterCode.Size = New System.Drawing.Size(100, 20)
        Me.lblCostCenterCode.TabIndex = 17
        Me.lblCostCenterCode.Text = "lblCostCenterCode"
        Me.lblCostCenterCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSubAccCode
        '
        Me.lblSubAccCode.BackColor = System.Drawing.SystemColors.Info
        Me.lblSubAccCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSubAccCode.Location = New System.Drawing.Point(120, 117)
        Me.lblSubAccCode.Name = "lblSubAccCode"
        Me.lblSubAccCode.Size = New System.Drawing.Size(100, 20)
        Me.lblSubAccCode.TabIndex = 16
        Me.lblSubAccCode.Text = "lblSubAccCode"
        Me.lblSubAccCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAccCode
        '
        Me.lblAccCode.BackColor = System.Drawing.SystemColors.Info
        Me.lblAccCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAccCode.Location = New System.Drawing.Point(120, 94)
        Me.lblAccCode.Name = "lblAccCode"
        Me.lblAccCode.Size = New System.Drawing.Size(100, 20)
        Me.lblAccCode.TabIndex = 15
        Me.lblAccCode.Text = "lblAccCode"
        Me.lblAccCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBudgetDesc
        '
        Me.lblBudgetDesc.BackColor = System.Drawing.Color.Pink
        Me.lblBudgetDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBudgetDesc.Location = New System.Drawing.Point(120, 71)
        Me.lblBudgetDesc.Name = "lblBudgetDesc"
        Me.lblBudgetDesc.Size = New System.Drawing.Size(300, 20)
        Me.lblBudgetDesc.TabIndex = 14
        Me.lblBudgetDesc.Text = "lblBudgetDesc"
        Me.lblBudgetDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBudgetLookup
        '
        Me.btnBudgetLookup.BackColor = System.Drawing.SystemColors.Control
        Me.btnBudgetLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBudgetLookup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBudgetLookup.ImageIndex = 0
        Me.btnBudgetLookup.Location = New System.Drawing.Point(120, 17)
        Me.btnBudgetLookup.Name = "btnBudgetLookup"
        Me.btnBudgetLookup.Size = New System.Drawing.Size(100, 24)
        Me.btnBudgetLookup.TabIndex = 13
        Me.btnBudgetLookup.TabStop = False
        Me.btnBudgetLookup.Text = "Select Budget"
        Me.btnBudgetLookup.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 142)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 16)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Cost Center Code :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 16)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Sub Account Code :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Account Code :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(21, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Budget Code :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBudgetCode
        '
        Me.txtBudgetCode.BackColor = System.Drawing.Color.Pink
        Me.txtBudgetCode.Location = New System.Drawing.Point(120, 47)
        Me.txtBudgetCode.MaxLength = 30
        Me.txtBudgetCode.Name = "txtBudgetCode"
        Me.txtBudgetCode.Size = New System.Drawing.Size(100, 21)
        Me.txtBudgetCode.TabIndex = 6
        Me.txtBudgetCode.Text = "txtBudgetCode"
        '
        'gboxEffectiveDate
        '
        Me.gboxEffectiveDate.Controls.Add(Me.Label6)
        Me.gboxEffectiveDate.Controls.Add(Me.Label5)
        Me.gboxEffectiveDate.Controls.Add(Me.dtEndDate)
        Me.gboxEffectiveDate.Controls.Add(Me.dtStartDate)
        Me.gboxEffectiveDate.Controls.Add(Me.chkAlway)
        Me.gboxEffectiveDate.Location = New System.Drawing.Point(59, 139)
        Me.gboxEffectiveDate.Name = "gboxEffectiveDate"
        Me.gboxEffectiveDate.Size = New System.Drawing.Size(435, 50)
        Me.gboxEffectiveDate.TabIndex = 33
        Me.gboxEffectiveDate.TabStop = False
        Me.gboxEffectiveDate.Text = "Effective Date"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(264, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "To :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(92, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "From :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtEndDate
        '
        Me.dtEndDate.CustomFormat = "dd MMMM yyyy"
        Me.dtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEndDate.Location = New System.Drawing.Point(310, 20)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(120, 21)
        Me.dtEndDate.TabIndex = 1
        '
        'dtStartDate
        '
        Me.dtStartDate.CustomFormat = "dd MMMM yyyy"
        Me.dtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStartDate.Location = New System.Drawing.Point(138, 20)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.Size = New System.Drawing.Size(120, 21)
        Me.dtStartDate.TabIndex = 0
        '
        'chkAlway
        '
        Me.chkAlway.Location = New System.Drawing.Point(6, 19)
        Me.chkAlway.Name = "chkAlway"
        Me.chkAlway.Size = New System.Drawing.Size(80, 24)
        Me.chkAlway.TabIndex = 9
        Me.chkAlway.Text = "All Time"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(110, 195)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(384, 40)
        Me.txtNote.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(36, 198)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Note :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumericPriority
        '
        Me.NumericPriority.Location = New System.Drawing.Point(110, 105)
        Me.NumericPriority.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericPriority.Name = "NumericPriority"
        Me.NumericPriority.Size = New System.Drawing.Size(43, 21)
        Me.NumericPriority.TabIndex = 11
        Me.NumericPriority.Visible = False
        '
        'LabelPriority
        '
        Me.LabelPriority.Location = New System.Drawing.Point(14, 108)
        Me.LabelPriority.Name = "LabelPriority"
        Me.LabelPriority.Size = New System.Drawing.Size(90, 13)
        Me.LabelPriority.TabIndex = 10
        Me.LabelPriority.Text = "Priority :"
        Me.LabelPriority.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelPriority.Visible = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(11, 81)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 13)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Description :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPromDesc
        '
        Me.txtPromDesc.BackColor = System.Drawing.Color.Pink
        Me.txtPromDesc.Location = New System.Drawing.Point(110, 78)
        Me.txtPromDesc.MaxLength = 30
        Me.txtPromDesc.Name = "txtPromDesc"
        Me.txtPromDesc.Size = New System.Drawing.Size(278, 21)
        Me.txtPromDesc.TabIndex = 4
        Me.txtPromDesc.Text = "txtPromDesc"
        '
        'btnLookupProm
        '
        Me.btnLookupProm.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupProm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupProm.ImageIndex = 0
        Me.btnLookupProm.ImageList = Me.ImageList1
        Me.btnLookupProm.Location = New System.Drawing.Point(203, 49)
        Me.btnLookupProm.Name = "btnLookupProm"
        Me.btnLookupProm.Size = New System.Drawing.Size(24, 24)
        Me.btnLookupProm.TabIndex = 2
        Me.btnLookupProm.TabStop = False
        Me.btnLookupProm.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'txtPromNo
        '
        Me.txtPromNo.BackColor = System.Drawing.Color.Pink
        Me.txtPromNo.Enabled = False
        Me.txtPromNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPromNo.ForeColor = System.Drawing.Color.DarkRed
        Me.txtPromNo.Location = New System.Drawing.Point(110, 50)
        Me.txtPromNo.MaxLength = 10
        Me.txtPromNo.Name = "txtPromNo"
        Me.txtPromNo.Size = New System.Drawing.Size(89, 21)
        Me.txtPromNo.TabIndex = 1
        Me.txtPromNo.Text = "txtPromNo"
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(11, 53)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Promotion No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightYellow
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnViewStep)
        Me.Panel2.Controls.Add(Me.GroupPromItem)
        Me.Panel2.Controls.Add(Me.ItemGrid)
        Me.Panel2.Controls.Add(Me.btnAddItem)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 340)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(994, 336)
        Me.Panel2.TabIndex = 1
        '
        'btnViewStep
        '
        Me.btnViewStep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewStep.BackColor = System.Drawing.SystemColors.Control
        Me.btnViewStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnViewStep.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnViewStep.Location = New System.Drawing.Point(489, 293)
        Me.btnViewStep.Name = "btnViewStep"
        Me.btnViewStep.Size = New System.Drawing.Size(144, 30)
        Me.btnViewStep.TabIndex = 21
        Me.btnViewStep.Text = "View Step"
        Me.btnViewStep.UseVisualStyleBackColor = False
        '
        'GroupPromItem
        '
        Me.GroupPromItem.Controls.Add(Me.PanelItemPromDtl)
        Me.GroupPromItem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupPromItem.Location = New System.Drawing.Point(3, 5)
        Me.GroupPromItem.Name = "GroupPromItem"
        Me.GroupPromItem.Size = New System.Drawing.Size(480, 280)
        Me.GroupPromItem.TabIndex = 0
        Me.GroupPromItem.TabStop = False
        Me.GroupPromItem.Text = " Promotion Detail"
        '
        'PanelItemPromDtl
        '
        Me.PanelItemPromDtl.Controls.Add(Me.btnEditItem)
        Me.PanelItemPromDtl.Controls.Add(Me.btnEditGroup)
        Me.PanelItemPromDtl.Controls.Add(Me.btnNewGroup)
        Me.PanelItemPromDtl.Controls.Add(Me.chkPerPC)
        Me.PanelItemPromDtl.Controls.Add(Me.btnPromStep)
        Me.PanelItemPromDtl.Controls.Add(Me.LabelDiscForDesc)
        Me.PanelItemPromDtl.Controls.Add(Me.Label18)
        Me.PanelItemPromDtl.Controls.Add(Me.cmbDiscFor)
        Me.PanelItemPromDtl.Controls.Add(Me.LabelDiscFor)
        Me.PanelItemPromDtl.Controls.Add(Me.cmbBreakBy)
        Me.PanelItemPromDtl.Controls.Add(Me.Label17)
        Me.PanelItemPromDtl.Controls.Add(Me.btnRemoveItem)
        Me.PanelItemPromDtl.Controls.Add(Me.btnItemLookup)
        Me.PanelItemPromDtl.Controls.Add(Me.lbItemDesc)
        Me.PanelItemPromDtl.Controls.Add(Me.Label14)
        Me.PanelItemPromDtl.Controls.Add(Me.txtItemCode)
        Me.PanelItemPromDtl.Controls.Add(Me.Label15)
        Me.PanelItemPromDtl.Location = New System.Drawing.Point(8, 16)
        Me.PanelItemPromDtl.Name = "PanelItemPromDtl"
        Me.PanelItemPromDtl.Size = New System.Drawing.Size(466, 267)
        Me.PanelItemPromDtl.TabIndex = 0
        '
        'btnEditItem
        '
        Me.btnEditItem.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditItem.Enabled = False
        Me.btnEditItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEditItem.Location = New System.Drawing.Point(275, 183)
        Me.btnEditItem.Name = "btnEditItem"
        Me.btnEditItem.Size = New System.Drawing.Size(150, 26)
        Me.btnEditItem.TabIndex = 23
        Me.btnEditItem.Text = "Edit to promotion"
        Me.btnEditItem.UseVisualStyleBackColor = False
        Me.btnEditItem.Visible = False
        '
        'btnEditGroup
        '
        Me.btnEditGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEditGroup.Location = New System.Drawing.Point(342, 4)
        Me.btnEditGroup.Name = "btnEditGroup"
        Me.btnEditGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnEditGroup.TabIndex = 22
        Me.btnEditGroup.TabStop = False
        Me.btnEditGroup.Text = "Edit Group"
        Me.btnEditGroup.UseVisualStyleBackColor = False
        '
        'btnNewGroup
        '
        Me.btnNewGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNewGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNewGroup.Location = New System.Drawing.Point(236, 4)
        Me.btnNewGroup.Name = "btnNewGroup"
        Me.btnNewGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnNewGroup.TabIndex = 21
        Me.btnNewGroup.TabStop = False
        Me.btnNewGroup.Text = "New Group"
        Me.btnNewGroup.UseVisualStyleBackColor = False
        '
        'chkPerPC
        '
        Me.chkPerPC.ForeColor = System.Drawing.Color.Red
        Me.chkPerPC.Location = New System.Drawing.Point(115, 153)
        Me.chkPerPC.Name = "chkPerPC"
        Me.chkPerPC.Size = New System.Drawing.Size(312, 24)
        Me.chkPerPC.TabIndex = 17
        Me.chkPerPC.Text = "Discount (฿) per Smallest Unit < Pack Size = 1 >"
        '
        'btnPromStep
        '
        Me.btnPromStep.BackColor = System.Drawing.SystemColors.Control
        Me.btnPromStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPromStep.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPromStep.Location = New System.Drawing.Point(31, 220)
        Me.btnPromStep.Name = "btnPromStep"
        Me.btnPromStep.Size = New System.Drawing.Size(194, 26)
        Me.btnPromStep.TabIndex = 20
        Me.btnPromStep.Text = "Promotion Step"
        Me.btnPromStep.UseVisualStyleBackColor = False
        '
        'LabelDiscForDesc
        '
        Me.LabelDiscForDesc.AutoSize = True
        Me.LabelDiscForDesc.Enabled = False
        Me.LabelDiscForDesc.ForeColor = System.Drawing.Color.Red
        Me.LabelDiscForDesc.Location = New System.Drawing.Point(241, 129)
        Me.LabelDiscForDesc.Name = "LabelDiscForDesc"
        Me.LabelDiscForDesc.Size = New System.Drawing.Size(113, 13)
        Me.LabelDiscForDesc.TabIndex = 16
        Me.LabelDiscForDesc.Text = "(B - Baht, P - Percent)"
        Me.LabelDiscForDesc.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(241, 102)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(136, 13)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "(Q - Quantity, A - Amount)"
        Me.Label18.Visible = False
        '
        'cmbDiscFor
        '
        Me.cmbDiscFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiscFor.Items.AddRange(New Object() {"Baht", "Percent"})
        Me.cmbDiscFor.Location = New System.Drawing.Point(115, 126)
        Me.cmbDiscFor.Name = "cmbDiscFor"
        Me.cmbDiscFor.Size = New System.Drawing.Size(112, 21)
        Me.cmbDiscFor.TabIndex = 15
        '
        'LabelDiscFor
        '
        Me.LabelDiscFor.Location = New System.Drawing.Point(25, 129)
        Me.LabelDiscFor.Name = "LabelDiscFor"
        Me.LabelDiscFor.Size = New System.Drawing.Size(84, 13)
        Me.LabelDiscFor.TabIndex = 14
        Me.LabelDiscFor.Text = "Based On :"
        Me.LabelDiscFor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbBreakBy
        '
        Me.cmbBreakBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakBy.Items.AddRange(New Object() {"Quantity", "Amount"})
        Me.cmbBreakBy.Location = New System.Drawing.Point(115, 99)
        Me.cmbBreakBy.Name = "cmbBreakBy"
        Me.cmbBreakBy.Size = New System.Drawing.Size(112, 21)
        Me.cmbBreakBy.TabIndex = 12
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(22, 102)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(87, 13)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "Break By :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnRemoveItem
        '
        Me.btnRemoveItem.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemoveItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnRemoveItem.Location = New System.Drawing.Point(231, 220)
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Size = New System.Drawing.Size(194, 26)
        Me.btnRemoveItem.TabIndex = 19
        Me.btnRemoveItem.Text = "Remove From Promotion"
        Me.btnRemoveItem.UseVisualStyleBackColor = False
        '
        'btnItemLookup
        '
        Me.btnItemLookup.BackColor = System.Drawing.SystemColors.Control
        Me.btnItemLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnItemLookup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnItemLookup.ImageIndex = 0
        Me.btnItemLookup.Location = New System.Drawing.Point(100, 4)
        Me.btnItemLookup.Name = "btnItemLookup"
        Me.btnItemLookup.Size = New System.Drawing.Size(130, 24)
        Me.btnItemLookup.TabIndex = 2
        Me.btnItemLookup.TabStop = False
        Me.btnItemLookup.Text = "Select Item/Group"
        Me.btnItemLookup.UseVisualStyleBackColor = False
        '
        'lbItemDesc
        '
        Me.lbItemDesc.BackColor = System.Drawing.Color.Pink
        Me.lbItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbItemDesc.Location = New System.Drawing.Point(115, 58)
        Me.lbItemDesc.Name = "lbItemDesc"
        Me.lbItemDesc.Size = New System.Drawing.Size(312, 21)
        Me.lbItemDesc.TabIndex = 4
        Me.lbItemDesc.Text = "lbItemDesc"
        Me.lbItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(22, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Description :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.Color.Pink
        Me.txtItemCode.Enabled = False
        Me.txtItemCode.Location = New System.Drawing.Point(115, 34)
        Me.txtItemCode.MaxLength = 10
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(100, 21)
        Me.txtItemCode.TabIndex = 1
        Me.txtItemCode.Text = "txtItemCode"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(3, 37)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(106, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Item/Group Code :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ItemGrid
        '
        Me.ItemGrid.AllowEditing = False
        Me.ItemGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.ItemGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemGrid.AutoResize = False
        Me.ItemGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ItemGrid.ColumnInfo = resources.GetString("ItemGrid.ColumnInfo")
        Me.ItemGrid.ContextMenu = Me.ContextMenu1
        Me.ItemGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.ItemGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ItemGrid.Location = New System.Drawing.Point(489, 5)
        Me.ItemGrid.Name = "ItemGrid"
        Me.ItemGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.ItemGrid.Size = New System.Drawing.Size(500, 280)
        Me.ItemGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("ItemGrid.Styles"))
        Me.ItemGrid.TabIndex = 1
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuViewStep})
        '
        'MenuViewStep
        '
        Me.MenuViewStep.Index = 0
        Me.MenuViewStep.Text = "View Step"
        '
        'btnAddItem
        '
        Me.btnAddItem.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddItem.Enabled = False
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnAddItem.Location = New System.Drawing.Point(11, 297)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(170, 24)
        Me.btnAddItem.TabIndex = 18
        Me.btnAddItem.Text = "Add to promotion"
        Me.btnAddItem.UseVisualStyleBackColor = False
        Me.btnAddItem.Visible = False
        '
        'frmSetupProm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(994, 676)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetupProm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup Promotion"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.gboxRewardEffectiveDate.ResumeLayout(False)
        Me.gboxTarget.ResumeLayout(False)
        Me.gboxTarget.PerformLayout()
        Me.pnlButton.ResumeLayout(False)
        Me.gboxAccount.ResumeLayout(False)
        Me.gboxAccount.PerformLayout()
        Me.gboxEffectiveDate.ResumeLayout(False)
        CType(Me.NumericPriority, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.GroupPromItem.ResumeLayout(False)
        Me.PanelItemPromDtl.ResumeLayout(False)
        Me.PanelItemPromDtl.PerformLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
