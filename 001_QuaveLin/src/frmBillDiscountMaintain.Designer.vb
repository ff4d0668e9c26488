<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillDiscountMaintain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBillDiscountMaintain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gbDiscountHeader = New System.Windows.Forms.GroupBox()
        Me.btnPromOrdering = New System.Windows.Forms.Button()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.NumericPriority = New System.Windows.Forms.NumericUpDown()
        Me.LabelPriority = New System.Windows.Forms.Label()
        Me.Button_SelectCust = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.chkIsPromo = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtDiscSeqNo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbDiscFor = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbBreakBy = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.gbDiscountDetail = New System.Windows.Forms.GroupBox()
        Me.btnEditGroup = New System.Windows.Forms.Button()
        Me.btnNewGroup = New System.Windows.Forms.Button()
        Me.dgDiscDetail = New System.Windows.Forms.DataGridView()
        Me.ColDiscSeq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSeqNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColStep = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPromotion = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColBreakAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColBreakQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDiscAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDiscPer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFreeItem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFreeQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFreeUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFreeUnitFactor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColUnitName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFreeItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDisplayQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbFreeItemDesc = New System.Windows.Forms.Label()
        Me.btnLookupFreeITem = New System.Windows.Forms.Button()
        Me.txtFreeItem = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnRemoveStep = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnAddToStep = New System.Windows.Forms.Button()
        Me.txtFreeItemQty = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtDiscAmt = New System.Windows.Forms.TextBox()
        Me.LabelDiscAmt = New System.Windows.Forms.Label()
        Me.txtDiscPer = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtBreakAmt = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnApproved = New System.Windows.Forms.Button()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.txtSearchDiscSeqNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvBillDiscNo = New System.Windows.Forms.ListBox()
        Me.gbDiscountHeader.SuspendLayout()
        CType(Me.NumericPriority, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbDiscountDetail.SuspendLayout()
        CType(Me.dgDiscDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.SuspendLayout()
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
        'gbDiscountHeader
        '
        Me.gbDiscountHeader.BackColor = System.Drawing.Color.SkyBlue
        Me.gbDiscountHeader.Controls.Add(Me.btnPromOrdering)
        Me.gbDiscountHeader.Controls.Add(Me.txtDescription)
        Me.gbDiscountHeader.Controls.Add(Me.NumericPriority)
        Me.gbDiscountHeader.Controls.Add(Me.LabelPriority)
        Me.gbDiscountHeader.Controls.Add(Me.Button_SelectCust)
        Me.gbDiscountHeader.Controls.Add(Me.GroupBox1)
        Me.gbDiscountHeader.Controls.Add(Me.txtDiscSeqNo)
        Me.gbDiscountHeader.Controls.Add(Me.Label3)
        Me.gbDiscountHeader.Controls.Add(Me.cmbDiscFor)
        Me.gbDiscountHeader.Controls.Add(Me.Label15)
        Me.gbDiscountHeader.Controls.Add(Me.cmbBreakBy)
        Me.gbDiscountHeader.Controls.Add(Me.Label14)
        Me.gbDiscountHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbDiscountHeader.ForeColor = System.Drawing.Color.Black
        Me.gbDiscountHeader.Location = New System.Drawing.Point(0, 0)
        Me.gbDiscountHeader.Name = "gbDiscountHeader"
        Me.gbDiscountHeader.Size = New System.Drawing.Size(822, 166)
        Me.gbDiscountHeader.TabIndex = 0
        Me.gbDiscountHeader.TabStop = False
        Me.gbDiscountHeader.Text = "Header"
        '
        'btnPromOrdering
        '
        Me.btnPromOrdering.BackColor = System.Drawing.SystemColors.Control
        Me.btnPromOrdering.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPromOrdering.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPromOrdering.ForeColor = System.Drawing.Color.Red
        Me.btnPromOrdering.Location = New System.Drawing.Point(417, 14)
        Me.btnPromOrdering.Name = "btnPromOrdering"
        Me.btnPromOrdering.Size = New System.Drawing.Size(200, 30)
        Me.btnPromOrdering.TabIndex = 44
        Me.btnPromOrdering.Text = " Ordering <  >"
        Me.btnPromOrdering.UseVisualStyleBackColor = False
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.Color.Pink
        Me.txtDescription.Location = New System.Drawing.Point(188, 19)
        Me.txtDescription.MaxLength = 50
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(223, 21)
        Me.txtDescription.TabIndex = 2
        '
        'NumericPriority
        '
        Me.NumericPriority.Location = New System.Drawing.Point(93, 46)
        Me.NumericPriority.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericPriority.Name = "NumericPriority"
        Me.NumericPriority.Size = New System.Drawing.Size(43, 21)
        Me.NumericPriority.TabIndex = 4
        Me.NumericPriority.Visible = False
        '
        'LabelPriority
        '
        Me.LabelPriority.Location = New System.Drawing.Point(20, 46)
        Me.LabelPriority.Name = "LabelPriority"
        Me.LabelPriority.Size = New System.Drawing.Size(67, 16)
        Me.LabelPriority.TabIndex = 3
        Me.LabelPriority.Text = "Ordering :"
        Me.LabelPriority.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelPriority.Visible = False
        '
        'Button_SelectCust
        '
        Me.Button_SelectCust.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_SelectCust.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_SelectCust.Location = New System.Drawing.Point(660, 60)
        Me.Button_SelectCust.Name = "Button_SelectCust"
        Me.Button_SelectCust.Size = New System.Drawing.Size(154, 45)
        Me.Button_SelectCust.TabIndex = 10
        Me.Button_SelectCust.Text = "Select Customer"
        Me.Button_SelectCust.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpStartDate)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.dtpEndDate)
        Me.GroupBox1.Controls.Add(Me.chkIsPromo)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(445, 64)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Effective Date"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = "dd MMMM yyyy"
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(100, 33)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(150, 21)
        Me.dtpStartDate.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(266, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(58, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "End Date :"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.CustomFormat = "dd MMMM yyyy"
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndDate.Location = New System.Drawing.Point(266, 33)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(150, 21)
        Me.dtpEndDate.TabIndex = 4
        '
        'chkIsPromo
        '
        Me.chkIsPromo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIsPromo.Location = New System.Drawing.Point(18, 31)
        Me.chkIsPromo.Name = "chkIsPromo"
        Me.chkIsPromo.Size = New System.Drawing.Size(76, 24)
        Me.chkIsPromo.TabIndex = 0
        Me.chkIsPromo.Text = "All Time"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(100, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Start Date :"
        '
        'txtDiscSeqNo
        '
        Me.txtDiscSeqNo.BackColor = System.Drawing.Color.Pink
        Me.txtDiscSeqNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDiscSeqNo.ForeColor = System.Drawing.Color.DarkRed
        Me.txtDiscSeqNo.Location = New System.Drawing.Point(93, 19)
        Me.txtDiscSeqNo.MaxLength = 10
        Me.txtDiscSeqNo.Name = "txtDiscSeqNo"
        Me.txtDiscSeqNo.Size = New System.Drawing.Size(89, 21)
        Me.txtDiscSeqNo.TabIndex = 1
        Me.txtDiscSeqNo.Text = "txtPromNo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Discount No. :"
        '
        'cmbDiscFor
        '
        Me.cmbDiscFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiscFor.Items.AddRange(New Object() {"P - Percent", "A - Amount"})
        Me.cmbDiscFor.Location = New System.Drawing.Point(558, 84)
        Me.cmbDiscFor.Name = "cmbDiscFor"
        Me.cmbDiscFor.Size = New System.Drawing.Size(96, 21)
        Me.cmbDiscFor.TabIndex = 9
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(472, 83)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 20)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Based On :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbBreakBy
        '
        Me.cmbBreakBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBreakBy.Enabled = False
        Me.cmbBreakBy.Items.AddRange(New Object() {"Q - Quantity", "A - Amount"})
        Me.cmbBreakBy.Location = New System.Drawing.Point(558, 60)
        Me.cmbBreakBy.Name = "cmbBreakBy"
        Me.cmbBreakBy.Size = New System.Drawing.Size(96, 21)
        Me.cmbBreakBy.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(471, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 20)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Break By :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbDiscountDetail
        '
        Me.gbDiscountDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDiscountDetail.BackColor = System.Drawing.Color.SkyBlue
        Me.gbDiscountDetail.Controls.Add(Me.btnEditGroup)
        Me.gbDiscountDetail.Controls.Add(Me.btnNewGroup)
        Me.gbDiscountDetail.Controls.Add(Me.dgDiscDetail)
        Me.gbDiscountDetail.Controls.Add(Me.lbFreeItemDesc)
        Me.gbDiscountDetail.Controls.Add(Me.btnLookupFreeITem)
        Me.gbDiscountDetail.Controls.Add(Me.txtFreeItem)
        Me.gbDiscountDetail.Controls.Add(Me.Label25)
        Me.gbDiscountDetail.Controls.Add(Me.btnRemoveStep)
        Me.gbDiscountDetail.Controls.Add(Me.Label32)
        Me.gbDiscountDetail.Controls.Add(Me.btnAddToStep)
        Me.gbDiscountDetail.Controls.Add(Me.txtFreeItemQty)
        Me.gbDiscountDetail.Controls.Add(Me.Label29)
        Me.gbDiscountDetail.Controls.Add(Me.txtDiscAmt)
        Me.gbDiscountDetail.Controls.Add(Me.LabelDiscAmt)
        Me.gbDiscountDetail.Controls.Add(Me.txtDiscPer)
        Me.gbDiscountDetail.Controls.Add(Me.Label23)
        Me.gbDiscountDetail.Controls.Add(Me.txtBreakAmt)
        Me.gbDiscountDetail.Controls.Add(Me.Label22)
        Me.gbDiscountDetail.Location = New System.Drawing.Point(3, 172)
        Me.gbDiscountDetail.Name = "gbDiscountDetail"
        Me.gbDiscountDetail.Size = New System.Drawing.Size(816, 318)
        Me.gbDiscountDetail.TabIndex = 1
        Me.gbDiscountDetail.TabStop = False
        Me.gbDiscountDetail.Text = "Detail"
        '
        'btnEditGroup
        '
        Me.btnEditGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEditGroup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEditGroup.Location = New System.Drawing.Point(389, 78)
        Me.btnEditGroup.Name = "btnEditGroup"
        Me.btnEditGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnEditGroup.TabIndex = 11
        Me.btnEditGroup.TabStop = False
        Me.btnEditGroup.Text = "Edit Group"
        '
        'btnNewGroup
        '
        Me.btnNewGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNewGroup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNewGroup.Location = New System.Drawing.Point(283, 78)
        Me.btnNewGroup.Name = "btnNewGroup"
        Me.btnNewGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnNewGroup.TabIndex = 10
        Me.btnNewGroup.TabStop = False
        Me.btnNewGroup.Text = "New Group"
        '
        'dgDiscDetail
        '
        Me.dgDiscDetail.AllowUserToAddRows = False
        Me.dgDiscDetail.AllowUserToDeleteRows = False
        Me.dgDiscDetail.AllowUserToResizeRows = False
        Me.dgDiscDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDiscDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDiscDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColDiscSeq, Me.ColSeqNo, Me.ColStep, Me.ColPromotion, Me.ColBreakAmt, Me.ColBreakQty, Me.ColDiscAmt, Me.ColDiscPer, Me.ColFreeItem, Me.ColFreeQty, Me.ColFreeUnit, Me.ColFreeUnitFactor, Me.ColUnitName, Me.ColFreeItemDesc, Me.ColDisplayQty})
        Me.dgDiscDetail.Location = New System.Drawing.Point(7, 186)
        Me.dgDiscDetail.Name = "dgDiscDetail"
        Me.dgDiscDetail.ReadOnly = True
        Me.dgDiscDetail.RowHeadersVisible = False
        Me.dgDiscDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDiscDetail.Size = New System.Drawing.Size(804, 126)
        Me.dgDiscDetail.TabIndex = 17
        '
        'ColDiscSeq
        '
        Me.ColDiscSeq.DataPropertyName = "DiscSeq"
        Me.ColDiscSeq.HeaderText = "DiscSeq"
        Me.ColDiscSeq.Name = "ColDiscSeq"
        Me.ColDiscSeq.ReadOnly = True
        Me.ColDiscSeq.Visible = False
        '
        'ColSeqNo
        '
        Me.ColSeqNo.DataPropertyName = "SeqNo"
        Me.ColSeqNo.HeaderText = "#"
        Me.ColSeqNo.Name = "ColSeqNo"
        Me.ColSeqNo.ReadOnly = True
        Me.ColSeqNo.Width = 30
        '
        'ColStep
        '
        Me.ColStep.DataPropertyName = "Step"
        Me.ColStep.HeaderText = "#Step"
        Me.ColStep.Name = "ColStep"
        Me.ColStep.ReadOnly = True
        Me.ColStep.Visible = False
        Me.ColStep.Width = 30
        '
        'ColPromotion
        '
        Me.ColPromotion.DataPropertyName = "Promotion"
        Me.ColPromotion.HeaderText = "Promotion"
        Me.ColPromotion.Name = "ColPromotion"
        Me.ColPromotion.ReadOnly = True
        Me.ColPromotion.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColPromotion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColPromotion.Visible = False
        Me.ColPromotion.Width = 60
        '
        'ColBreakAmt
        '
        Me.ColBreakAmt.DataPropertyName = "BreakAmt"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "#,##0.0000"
        Me.ColBreakAmt.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColBreakAmt.HeaderText = "Break Amount"
        Me.ColBreakAmt.Name = "ColBreakAmt"
        Me.ColBreakAmt.ReadOnly = True
        '
        'ColBreakQty
        '
        Me.ColBreakQty.DataPropertyName = "BreakQty"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "##0"
        Me.ColBreakQty.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColBreakQty.HeaderText = "Break Quantity"
        Me.ColBreakQty.Name = "ColBreakQty"
        Me.ColBreakQty.ReadOnly = True
        Me.ColBreakQty.Visible = False
        '
        'ColDiscAmt
        '
        Me.ColDiscAmt.DataPropertyName = "DiscAmt"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "#,##0.0000"
        Me.ColDiscAmt.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColDiscAmt.HeaderText = "Discount Amount"
        Me.ColDiscAmt.Name = "ColDiscAmt"
        Me.ColDiscAmt.ReadOnly = True
        Me.ColDiscAmt.Width = 120
        '
        'ColDiscPer
        '
        Me.ColDiscPer.DataPropertyName = "DiscPer"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "##0.0000"
        Me.ColDiscPer.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColDiscPer.HeaderText = "Discount By Percent"
        Me.ColDiscPer.Name = "ColDiscPer"
        Me.ColDiscPer.ReadOnly = True
        Me.ColDiscPer.Width = 120
        '
        'ColFreeItem
        '
        Me.ColFreeItem.DataPropertyName = "FreeItemCode"
        Me.ColFreeItem.HeaderText = "Free Code"
        Me.ColFreeItem.Name = "ColFreeItem"
        Me.ColFreeItem.ReadOnly = True
        Me.ColFreeItem.Width = 120
        '
        'ColFreeQty
        '
        Me.ColFreeQty.DataPropertyName = "FreeQty"
        Me.ColFreeQty.HeaderText = "Free Quantity"
        Me.ColFreeQty.Name = "ColFreeQty"
        Me.ColFreeQty.ReadOnly = True
        Me.ColFreeQty.Visible = False
        '
        'ColFreeUnit
        '
        Me.ColFreeUnit.DataPropertyName = "FreeUnitCode"
        Me.ColFreeUnit.HeaderText = "FreeUnitCode"
        Me.ColFreeUnit.Name = "ColFreeUnit"
        Me.ColFreeUnit.ReadOnly = True
        Me.ColFreeUnit.Visible = False
        '
        'ColFreeUnitFactor
        '
        Me.ColFreeUnitFactor.DataPropertyName = "FreeUnitFactor"
        Me.ColFreeUnitFactor.HeaderText = "FreeUnitFactor"
        Me.ColFreeUnitFactor.Name = "ColFreeUnitFactor"
        Me.ColFreeUnitFactor.ReadOnly = True
        Me.ColFreeUnitFactor.Visible = False
        '
        'ColUnitName
        '
        Me.ColUnitName.DataPropertyName = "UnitName"
        Me.ColUnitName.HeaderText = "UnitName"
        Me.ColUnitName.Name = "ColUnitName"
        Me.ColUnitName.ReadOnly = True
        Me.ColUnitName.Visible = False
        '
        'ColFreeItemDesc
        '
        Me.ColFreeItemDesc.DataPropertyName = "ItemDesc"
        Me.ColFreeItemDesc.HeaderText = "Description"
        Me.ColFreeItemDesc.Name = "ColFreeItemDesc"
        Me.ColFreeItemDesc.ReadOnly = True
        Me.ColFreeItemDesc.Width = 200
        '
        'ColDisplayQty
        '
        Me.ColDisplayQty.DataPropertyName = "StringQty"
        Me.ColDisplayQty.HeaderText = "Free Quantity"
        Me.ColDisplayQty.Name = "ColDisplayQty"
        Me.ColDisplayQty.ReadOnly = True
        '
        'lbFreeItemDesc
        '
        Me.lbFreeItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreeItemDesc.Location = New System.Drawing.Point(150, 103)
        Me.lbFreeItemDesc.Name = "lbFreeItemDesc"
        Me.lbFreeItemDesc.Size = New System.Drawing.Size(339, 20)
        Me.lbFreeItemDesc.TabIndex = 12
        Me.lbFreeItemDesc.Text = "lbFreeItemDesc"
        Me.lbFreeItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreeITem
        '
        Me.btnLookupFreeITem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreeITem.ImageIndex = 0
        Me.btnLookupFreeITem.ImageList = Me.ImageList1
        Me.btnLookupFreeITem.Location = New System.Drawing.Point(256, 80)
        Me.btnLookupFreeITem.Name = "btnLookupFreeITem"
        Me.btnLookupFreeITem.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreeITem.TabIndex = 9
        Me.btnLookupFreeITem.TabStop = False
        '
        'txtFreeItem
        '
        Me.txtFreeItem.BackColor = System.Drawing.Color.White
        Me.txtFreeItem.Location = New System.Drawing.Point(150, 81)
        Me.txtFreeItem.Name = "txtFreeItem"
        Me.txtFreeItem.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeItem.TabIndex = 8
        Me.txtFreeItem.Text = "txtFreeItem"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(17, 81)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(127, 18)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "Free Code :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnRemoveStep
        '
        Me.btnRemoveStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveStep.ImageIndex = 5
        Me.btnRemoveStep.ImageList = Me.ImageList1
        Me.btnRemoveStep.Location = New System.Drawing.Point(43, 150)
        Me.btnRemoveStep.Name = "btnRemoveStep"
        Me.btnRemoveStep.Size = New System.Drawing.Size(30, 30)
        Me.btnRemoveStep.TabIndex = 16
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(215, 38)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(18, 13)
        Me.Label32.TabIndex = 4
        Me.Label32.Text = "%"
        '
        'btnAddToStep
        '
        Me.btnAddToStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddToStep.ImageIndex = 4
        Me.btnAddToStep.ImageList = Me.ImageList1
        Me.btnAddToStep.Location = New System.Drawing.Point(7, 150)
        Me.btnAddToStep.Name = "btnAddToStep"
        Me.btnAddToStep.Size = New System.Drawing.Size(30, 30)
        Me.btnAddToStep.TabIndex = 15
        '
        'txtFreeItemQty
        '
        Me.txtFreeItemQty.Location = New System.Drawing.Point(150, 125)
        Me.txtFreeItemQty.Name = "txtFreeItemQty"
        Me.txtFreeItemQty.Size = New System.Drawing.Size(40, 21)
        Me.txtFreeItemQty.TabIndex = 14
        Me.txtFreeItemQty.Text = "txtFreeItemQty"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(51, 129)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(93, 13)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "Free Quantity :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDiscAmt
        '
        Me.txtDiscAmt.Enabled = False
        Me.txtDiscAmt.Location = New System.Drawing.Point(150, 58)
        Me.txtDiscAmt.Name = "txtDiscAmt"
        Me.txtDiscAmt.Size = New System.Drawing.Size(100, 21)
        Me.txtDiscAmt.TabIndex = 6
        Me.txtDiscAmt.Text = "txtDiscAmt"
        '
        'LabelDiscAmt
        '
        Me.LabelDiscAmt.Location = New System.Drawing.Point(6, 61)
        Me.LabelDiscAmt.Name = "LabelDiscAmt"
        Me.LabelDiscAmt.Size = New System.Drawing.Size(138, 13)
        Me.LabelDiscAmt.TabIndex = 5
        Me.LabelDiscAmt.Text = "Discount By Baht :"
        Me.LabelDiscAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDiscPer
        '
        Me.txtDiscPer.Enabled = False
        Me.txtDiscPer.Location = New System.Drawing.Point(150, 35)
        Me.txtDiscPer.Name = "txtDiscPer"
        Me.txtDiscPer.Size = New System.Drawing.Size(60, 21)
        Me.txtDiscPer.TabIndex = 3
        Me.txtDiscPer.Text = "txtDiscPer"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(46, 38)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(98, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Discount By Percent :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBreakAmt
        '
        Me.txtBreakAmt.BackColor = System.Drawing.Color.White
        Me.txtBreakAmt.Enabled = False
        Me.txtBreakAmt.Location = New System.Drawing.Point(150, 13)
        Me.txtBreakAmt.Name = "txtBreakAmt"
        Me.txtBreakAmt.Size = New System.Drawing.Size(100, 21)
        Me.txtBreakAmt.TabIndex = 1
        Me.txtBreakAmt.Text = "txtBreakAmt"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(54, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(90, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Break Amount :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(441, 0)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 2
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(435, 30)
        Me.XpCaption1.TabIndex = 0
        Me.XpCaption1.Text = " Bill Discount Maintain"
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerMain.Location = New System.Drawing.Point(21, 50)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.BackColor = System.Drawing.Color.SkyBlue
        Me.SplitContainerMain.Panel1.Controls.Add(Me.txtSearchDiscSeqNo)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.lvBillDiscNo)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.gbDiscountHeader)
        Me.SplitContainerMain.Panel2.Controls.Add(Me.gbDiscountDetail)
        Me.SplitContainerMain.Size = New System.Drawing.Size(1015, 493)
        Me.SplitContainerMain.SplitterDistance = 189
        Me.SplitContainerMain.TabIndex = 1
        '
        'txtSearchDiscSeqNo
        '
        Me.txtSearchDiscSeqNo.Location = New System.Drawing.Point(52, 10)
        Me.txtSearchDiscSeqNo.Name = "txtSearchDiscSeqNo"
        Me.txtSearchDiscSeqNo.Size = New System.Drawing.Size(100, 21)
        Me.txtSearchDiscSeqNo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Search"
        '
        'lvBillDiscNo
        '
        Me.lvBillDiscNo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvBillDiscNo.FormattingEnabled = True
        Me.lvBillDiscNo.Location = New System.Drawing.Point(3, 39)
        Me.lvBillDiscNo.Name = "lvBillDiscNo"
        Me.lvBillDiscNo.Size = New System.Drawing.Size(183, 446)
        Me.lvBillDiscNo.TabIndex = 2
        '
        'frmBillDiscountMaintain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightGreen
        Me.ClientSize = New System.Drawing.Size(1048, 562)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.btnApproved)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBillDiscountMaintain"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bill Discount Maintain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.gbDiscountHeader.ResumeLayout(False)
        Me.gbDiscountHeader.PerformLayout()
        CType(Me.NumericPriority, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbDiscountDetail.ResumeLayout(False)
        Me.gbDiscountDetail.PerformLayout()
        CType(Me.dgDiscDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel1.PerformLayout()
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbDiscountHeader As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents gbDiscountDetail As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbDiscFor As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBreakBy As System.Windows.Forms.ComboBox
    Friend WithEvents txtBreakAmt As System.Windows.Forms.TextBox
    Friend WithEvents txtDiscPer As System.Windows.Forms.TextBox
    Friend WithEvents txtDiscAmt As System.Windows.Forms.TextBox
    Friend WithEvents btnAddToStep As System.Windows.Forms.Button
    Friend WithEvents txtFreeItemQty As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btnRemoveStep As System.Windows.Forms.Button
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkIsPromo As System.Windows.Forms.CheckBox
    Friend WithEvents LabelDiscAmt As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtFreeItem As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupFreeITem As System.Windows.Forms.Button
    Friend WithEvents lbFreeItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents dgDiscDetail As System.Windows.Forms.DataGridView
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents txtSearchDiscSeqNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvBillDiscNo As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDiscSeqNo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEditGroup As System.Windows.Forms.Button
    Friend WithEvents Button_SelectCust As System.Windows.Forms.Button
    Friend WithEvents NumericPriority As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelPriority As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents btnPromOrdering As System.Windows.Forms.Button
    Friend WithEvents ColDiscSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSeqNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColStep As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPromotion As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColBreakAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBreakQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDiscAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDiscPer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeUnitFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreeItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDisplayQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnNewGroup As System.Windows.Forms.Button
End Class
