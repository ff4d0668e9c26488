<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryGroup
    Inherits QuaveLin.frmEntryMaster

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents labelEffectWithAllItem1 As System.Windows.Forms.Label
    Friend WithEvents ColGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColMinimumOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chbSuperSKU As System.Windows.Forms.CheckBox
    Friend WithEvents lblRowsCount As System.Windows.Forms.Label
    Friend WithEvents labelEffectWithAllItem2 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkBigUnit As System.Windows.Forms.CheckBox
    Friend WithEvents chkEqualPackSize As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllCategory As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllClass As System.Windows.Forms.CheckBox
    Friend WithEvents ComboItemUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtGroupDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents TabControlGroup As System.Windows.Forms.TabControl
    Friend WithEvents PageGroupMember As System.Windows.Forms.TabPage
    Friend WithEvents btnDeleteItem As System.Windows.Forms.Button
    Friend WithEvents btnAddItem As System.Windows.Forms.Button
    Friend WithEvents btnItemLookup As System.Windows.Forms.Button
    Friend WithEvents lbItemDesc As System.Windows.Forms.Label
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MemberGrid As System.Windows.Forms.DataGridView
    Friend WithEvents txtMinimumSKU As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMinimumOrder As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnLookupCategory As System.Windows.Forms.Button
    Friend WithEvents lbCategoryDesc As System.Windows.Forms.Label
    Friend WithEvents txtCategoryCode As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupClass As System.Windows.Forms.Button
    Friend WithEvents lbClassDesc As System.Windows.Forms.Label
    Friend WithEvents txtClassCode As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents chbAllItem As System.Windows.Forms.CheckBox
    Friend WithEvents pnlClass As System.Windows.Forms.Panel
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents pnlCategory As System.Windows.Forms.Panel
    Friend WithEvents pnlItem As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntryGroup))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.txtGroupDesc = New System.Windows.Forms.TextBox
        Me.txtGroupCode = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabControlGroup = New System.Windows.Forms.TabControl
        Me.PageGroupMember = New System.Windows.Forms.TabPage
        Me.chbSuperSKU = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlCategory = New System.Windows.Forms.Panel
        Me.txtCategoryCode = New System.Windows.Forms.TextBox
        Me.lbCategoryDesc = New System.Windows.Forms.Label
        Me.btnLookupCategory = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlItem = New System.Windows.Forms.Panel
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.lbItemDesc = New System.Windows.Forms.Label
        Me.btnItemLookup = New System.Windows.Forms.Button
        Me.txtMinimumOrder = New System.Windows.Forms.TextBox
        Me.ComboItemUnit = New System.Windows.Forms.ComboBox
        Me.pnlClass = New System.Windows.Forms.Panel
        Me.txtClassCode = New System.Windows.Forms.TextBox
        Me.lbClassDesc = New System.Windows.Forms.Label
        Me.btnLookupClass = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkAllCategory = New System.Windows.Forms.CheckBox
        Me.chkAllClass = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.MemberGrid = New System.Windows.Forms.DataGridView
        Me.ColGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColMinimumOrder = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnDeleteItem = New System.Windows.Forms.Button
        Me.btnAddItem = New System.Windows.Forms.Button
        Me.chbAllItem = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMinimumSKU = New System.Windows.Forms.TextBox
        Me.chkBigUnit = New System.Windows.Forms.CheckBox
        Me.chkEqualPackSize = New System.Windows.Forms.CheckBox
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.labelEffectWithAllItem1 = New System.Windows.Forms.Label
        Me.labelEffectWithAllItem2 = New System.Windows.Forms.Label
        Me.lblRowsCount = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.TabControlGroup.SuspendLayout()
        Me.PageGroupMember.SuspendLayout()
        Me.pnlCategory.SuspendLayout()
        Me.pnlItem.SuspendLayout()
        Me.pnlClass.SuspendLayout()
        CType(Me.MemberGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(108, 532)
        Me.btnClose.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.labelEffectWithAllItem1)
        Me.Panel1.Controls.Add(Me.labelEffectWithAllItem2)
        Me.Panel1.Controls.Add(Me.chbAllItem)
        Me.Panel1.Controls.Add(Me.chkEqualPackSize)
        Me.Panel1.Controls.Add(Me.chkBigUnit)
        Me.Panel1.Controls.Add(Me.txtMinimumSKU)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtGroupDesc)
        Me.Panel1.Controls.Add(Me.txtGroupCode)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(12, 36)
        Me.Panel1.Size = New System.Drawing.Size(600, 100)
        Me.Panel1.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(12, 532)
        Me.btnSave.TabIndex = 2
        '
        'txtGroupDesc
        '
        Me.txtGroupDesc.BackColor = System.Drawing.Color.Pink
        Me.txtGroupDesc.Location = New System.Drawing.Point(178, 14)
        Me.txtGroupDesc.MaxLength = 30
        Me.txtGroupDesc.Name = "txtGroupDesc"
        Me.txtGroupDesc.Size = New System.Drawing.Size(220, 21)
        Me.txtGroupDesc.TabIndex = 3
        Me.txtGroupDesc.Text = "txtGroupDesc"
        '
        'txtGroupCode
        '
        Me.txtGroupCode.BackColor = System.Drawing.Color.Pink
        Me.txtGroupCode.Location = New System.Drawing.Point(100, 14)
        Me.txtGroupCode.MaxLength = 10
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Size = New System.Drawing.Size(72, 21)
        Me.txtGroupCode.TabIndex = 1
        Me.txtGroupCode.Text = "txtGroupCode"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(21, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Group :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControlGroup
        '
        Me.TabControlGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlGroup.Controls.Add(Me.PageGroupMember)
        Me.TabControlGroup.Location = New System.Drawing.Point(12, 142)
        Me.TabControlGroup.Name = "TabControlGroup"
        Me.TabControlGroup.SelectedIndex = 0
        Me.TabControlGroup.Size = New System.Drawing.Size(600, 384)
        Me.TabControlGroup.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControlGroup.TabIndex = 1
        '
        'PageGroupMember
        '
        Me.PageGroupMember.BackColor = System.Drawing.SystemColors.Info
        Me.PageGroupMember.Controls.Add(Me.chbSuperSKU)
        Me.PageGroupMember.Controls.Add(Me.Label5)
        Me.PageGroupMember.Controls.Add(Me.Label3)
        Me.PageGroupMember.Controls.Add(Me.pnlCategory)
        Me.PageGroupMember.Controls.Add(Me.pnlItem)
        Me.PageGroupMember.Controls.Add(Me.pnlClass)
        Me.PageGroupMember.Controls.Add(Me.btnEdit)
        Me.PageGroupMember.Controls.Add(Me.Label7)
        Me.PageGroupMember.Controls.Add(Me.chkAllCategory)
        Me.PageGroupMember.Controls.Add(Me.chkAllClass)
        Me.PageGroupMember.Controls.Add(Me.Label2)
        Me.PageGroupMember.Controls.Add(Me.MemberGrid)
        Me.PageGroupMember.Controls.Add(Me.btnDeleteItem)
        Me.PageGroupMember.Controls.Add(Me.btnAddItem)
        Me.PageGroupMember.Location = New System.Drawing.Point(4, 22)
        Me.PageGroupMember.Name = "PageGroupMember"
        Me.PageGroupMember.Padding = New System.Windows.Forms.Padding(3)
        Me.PageGroupMember.Size = New System.Drawing.Size(592, 358)
        Me.PageGroupMember.TabIndex = 0
        Me.PageGroupMember.Text = "Group Of Product"
        Me.PageGroupMember.UseVisualStyleBackColor = True
        '
        'chbSuperSKU
        '
        Me.chbSuperSKU.Location = New System.Drawing.Point(9, 70)
        Me.chbSuperSKU.Name = "chbSuperSKU"
        Me.chbSuperSKU.Size = New System.Drawing.Size(100, 17)
        Me.chbSuperSKU.TabIndex = 5
        Me.chbSuperSKU.Text = "Super SKU"
        Me.chbSuperSKU.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 16)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Category :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 16)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Class :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlCategory
        '
        Me.pnlCategory.Controls.Add(Me.txtCategoryCode)
        Me.pnlCategory.Controls.Add(Me.lbCategoryDesc)
        Me.pnlCategory.Controls.Add(Me.btnLookupCategory)
        Me.pnlCategory.Location = New System.Drawing.Point(97, 35)
        Me.pnlCategory.Name = "pnlCategory"
        Me.pnlCategory.Size = New System.Drawing.Size(350, 26)
        Me.pnlCategory.TabIndex = 5
        '
        'txtCategoryCode
        '
        Me.txtCategoryCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtCategoryCode.Location = New System.Drawing.Point(3, 3)
        Me.txtCategoryCode.MaxLength = 6
        Me.txtCategoryCode.Name = "txtCategoryCode"
        Me.txtCategoryCode.Size = New System.Drawing.Size(70, 21)
        Me.txtCategoryCode.TabIndex = 6
        Me.txtCategoryCode.Text = "txtCategoryCode"
        '
        'lbCategoryDesc
        '
        Me.lbCategoryDesc.BackColor = System.Drawing.SystemColors.Info
        Me.lbCategoryDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbCategoryDesc.Location = New System.Drawing.Point(106, 3)
        Me.lbCategoryDesc.Name = "lbCategoryDesc"
        Me.lbCategoryDesc.Size = New System.Drawing.Size(229, 21)
        Me.lbCategoryDesc.TabIndex = 8
        Me.lbCategoryDesc.Text = "lbCategoryDesc"
        Me.lbCategoryDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupCategory
        '
        Me.btnLookupCategory.ImageIndex = 0
        Me.btnLookupCategory.ImageList = Me.ImageList1
        Me.btnLookupCategory.Location = New System.Drawing.Point(78, 2)
        Me.btnLookupCategory.Name = "btnLookupCategory"
        Me.btnLookupCategory.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupCategory.TabIndex = 7
        Me.btnLookupCategory.TabStop = False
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
        'pnlItem
        '
        Me.pnlItem.Controls.Add(Me.txtItemCode)
        Me.pnlItem.Controls.Add(Me.lbItemDesc)
        Me.pnlItem.Controls.Add(Me.btnItemLookup)
        Me.pnlItem.Controls.Add(Me.txtMinimumOrder)
        Me.pnlItem.Controls.Add(Me.ComboItemUnit)
        Me.pnlItem.Location = New System.Drawing.Point(6, 90)
        Me.pnlItem.Name = "pnlItem"
        Me.pnlItem.Size = New System.Drawing.Size(580, 26)
        Me.pnlItem.TabIndex = 5
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.Color.Pink
        Me.txtItemCode.Location = New System.Drawing.Point(3, 3)
        Me.txtItemCode.MaxLength = 16
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(100, 21)
        Me.txtItemCode.TabIndex = 11
        Me.txtItemCode.Text = "txtItemCode"
        '
        'lbItemDesc
        '
        Me.lbItemDesc.BackColor = System.Drawing.Color.Transparent
        Me.lbItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbItemDesc.Location = New System.Drawing.Point(137, 3)
        Me.lbItemDesc.Name = "lbItemDesc"
        Me.lbItemDesc.Size = New System.Drawing.Size(270, 21)
        Me.lbItemDesc.TabIndex = 13
        Me.lbItemDesc.Text = "lbItemDesc"
        Me.lbItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnItemLookup
        '
        Me.btnItemLookup.BackColor = System.Drawing.SystemColors.Control
        Me.btnItemLookup.ImageIndex = 0
        Me.btnItemLookup.ImageList = Me.ImageList1
        Me.btnItemLookup.Location = New System.Drawing.Point(109, 2)
        Me.btnItemLookup.Name = "btnItemLookup"
        Me.btnItemLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnItemLookup.TabIndex = 12
        Me.btnItemLookup.TabStop = False
        Me.btnItemLookup.UseVisualStyleBackColor = False
        '
        'txtMinimumOrder
        '
        Me.txtMinimumOrder.Location = New System.Drawing.Point(413, 3)
        Me.txtMinimumOrder.MaxLength = 10
        Me.txtMinimumOrder.Name = "txtMinimumOrder"
        Me.txtMinimumOrder.Size = New System.Drawing.Size(50, 21)
        Me.txtMinimumOrder.TabIndex = 15
        Me.txtMinimumOrder.Text = "txtMinimum2"
        '
        'ComboItemUnit
        '
        Me.ComboItemUnit.BackColor = System.Drawing.Color.Pink
        Me.ComboItemUnit.FormattingEnabled = True
        Me.ComboItemUnit.Location = New System.Drawing.Point(469, 3)
        Me.ComboItemUnit.Name = "ComboItemUnit"
        Me.ComboItemUnit.Size = New System.Drawing.Size(80, 21)
        Me.ComboItemUnit.TabIndex = 17
        '
        'pnlClass
        '
        Me.pnlClass.Controls.Add(Me.txtClassCode)
        Me.pnlClass.Controls.Add(Me.lbClassDesc)
        Me.pnlClass.Controls.Add(Me.btnLookupClass)
        Me.pnlClass.Location = New System.Drawing.Point(97, 6)
        Me.pnlClass.Name = "pnlClass"
        Me.pnlClass.Size = New System.Drawing.Size(350, 26)
        Me.pnlClass.TabIndex = 24
        '
        'txtClassCode
        '
        Me.txtClassCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtClassCode.Location = New System.Drawing.Point(3, 3)
        Me.txtClassCode.MaxLength = 5
        Me.txtClassCode.Name = "txtClassCode"
        Me.txtClassCode.Size = New System.Drawing.Size(70, 21)
        Me.txtClassCode.TabIndex = 1
        Me.txtClassCode.Text = "txtClassCode"
        '
        'lbClassDesc
        '
        Me.lbClassDesc.BackColor = System.Drawing.SystemColors.Info
        Me.lbClassDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbClassDesc.Location = New System.Drawing.Point(106, 3)
        Me.lbClassDesc.Name = "lbClassDesc"
        Me.lbClassDesc.Size = New System.Drawing.Size(229, 21)
        Me.lbClassDesc.TabIndex = 3
        Me.lbClassDesc.Text = "lbClassDesc"
        Me.lbClassDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupClass
        '
        Me.btnLookupClass.ImageIndex = 0
        Me.btnLookupClass.ImageList = Me.ImageList1
        Me.btnLookupClass.Location = New System.Drawing.Point(78, 2)
        Me.btnLookupClass.Name = "btnLookupClass"
        Me.btnLookupClass.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupClass.TabIndex = 2
        Me.btnLookupClass.TabStop = False
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnEdit.ImageList = Me.ImageList1
        Me.btnEdit.Location = New System.Drawing.Point(512, 152)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(74, 24)
        Me.btnEdit.TabIndex = 22
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(478, 71)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Unit"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAllCategory
        '
        Me.chkAllCategory.AutoSize = True
        Me.chkAllCategory.Location = New System.Drawing.Point(453, 41)
        Me.chkAllCategory.Name = "chkAllCategory"
        Me.chkAllCategory.Size = New System.Drawing.Size(43, 17)
        Me.chkAllCategory.TabIndex = 9
        Me.chkAllCategory.Text = "ALL"
        Me.chkAllCategory.UseVisualStyleBackColor = True
        '
        'chkAllClass
        '
        Me.chkAllClass.AutoSize = True
        Me.chkAllClass.Location = New System.Drawing.Point(453, 12)
        Me.chkAllClass.Name = "chkAllClass"
        Me.chkAllClass.Size = New System.Drawing.Size(43, 17)
        Me.chkAllClass.TabIndex = 4
        Me.chkAllClass.Text = "ALL"
        Me.chkAllClass.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(338, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Minimum Quantity"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MemberGrid
        '
        Me.MemberGrid.AllowUserToAddRows = False
        Me.MemberGrid.AllowUserToDeleteRows = False
        Me.MemberGrid.AllowUserToResizeRows = False
        Me.MemberGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MemberGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MemberGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColGroupCode, Me.ColItemCode, Me.ColItemDesc, Me.ColMinimumOrder})
        Me.MemberGrid.Location = New System.Drawing.Point(6, 120)
        Me.MemberGrid.MultiSelect = False
        Me.MemberGrid.Name = "MemberGrid"
        Me.MemberGrid.ReadOnly = True
        Me.MemberGrid.RowHeadersVisible = False
        Me.MemberGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.MemberGrid.Size = New System.Drawing.Size(500, 235)
        Me.MemberGrid.TabIndex = 20
        '
        'ColGroupCode
        '
        Me.ColGroupCode.DataPropertyName = "GroupCode"
        Me.ColGroupCode.HeaderText = "GroupCode"
        Me.ColGroupCode.Name = "ColGroupCode"
        Me.ColGroupCode.ReadOnly = True
        Me.ColGroupCode.Visible = False
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "Item Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        Me.ColItemCode.Width = 120
        '
        'ColItemDesc
        '
        Me.ColItemDesc.DataPropertyName = "ItemDesc"
        Me.ColItemDesc.HeaderText = "Item Name"
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 250
        '
        'ColMinimumOrder
        '
        Me.ColMinimumOrder.DataPropertyName = "MinimumOrder"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColMinimumOrder.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColMinimumOrder.HeaderText = "Minimum Quantity"
        Me.ColMinimumOrder.Name = "ColMinimumOrder"
        Me.ColMinimumOrder.ReadOnly = True
        Me.ColMinimumOrder.Width = 120
        '
        'btnDeleteItem
        '
        Me.btnDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteItem.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteItem.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDeleteItem.ImageList = Me.ImageList1
        Me.btnDeleteItem.Location = New System.Drawing.Point(511, 182)
        Me.btnDeleteItem.Name = "btnDeleteItem"
        Me.btnDeleteItem.Size = New System.Drawing.Size(75, 24)
        Me.btnDeleteItem.TabIndex = 19
        Me.btnDeleteItem.Text = "Delete"
        Me.btnDeleteItem.UseVisualStyleBackColor = False
        '
        'btnAddItem
        '
        Me.btnAddItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddItem.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddItem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddItem.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddItem.ImageList = Me.ImageList1
        Me.btnAddItem.Location = New System.Drawing.Point(512, 122)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(74, 24)
        Me.btnAddItem.TabIndex = 18
        Me.btnAddItem.Text = "Add"
        Me.btnAddItem.UseVisualStyleBackColor = False
        '
        'chbAllItem
        '
        Me.chbAllItem.AutoSize = True
        Me.chbAllItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbAllItem.ForeColor = System.Drawing.Color.Red
        Me.chbAllItem.Location = New System.Drawing.Point(404, 15)
        Me.chbAllItem.Name = "chbAllItem"
        Me.chbAllItem.Size = New System.Drawing.Size(122, 18)
        Me.chbAllItem.TabIndex = 23
        Me.chbAllItem.Text = "Affect All Items"
        Me.chbAllItem.UseVisualStyleBackColor = True
        Me.chbAllItem.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Minimum SKU :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMinimumSKU
        '
        Me.txtMinimumSKU.Location = New System.Drawing.Point(100, 41)
        Me.txtMinimumSKU.MaxLength = 10
        Me.txtMinimumSKU.Name = "txtMinimumSKU"
        Me.txtMinimumSKU.Size = New System.Drawing.Size(50, 21)
        Me.txtMinimumSKU.TabIndex = 5
        Me.txtMinimumSKU.Text = "txtMinimum"
        '
        'chkBigUnit
        '
        Me.chkBigUnit.AutoSize = True
        Me.chkBigUnit.Checked = True
        Me.chkBigUnit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBigUnit.Location = New System.Drawing.Point(100, 68)
        Me.chkBigUnit.Name = "chkBigUnit"
        Me.chkBigUnit.Size = New System.Drawing.Size(83, 17)
        Me.chkBigUnit.TabIndex = 6
        Me.chkBigUnit.Text = "Default Unit"
        Me.chkBigUnit.UseVisualStyleBackColor = True
        '
        'chkEqualPackSize
        '
        Me.chkEqualPackSize.AutoSize = True
        Me.chkEqualPackSize.Enabled = False
        Me.chkEqualPackSize.Location = New System.Drawing.Point(201, 68)
        Me.chkEqualPackSize.Name = "chkEqualPackSize"
        Me.chkEqualPackSize.Size = New System.Drawing.Size(121, 17)
        Me.chkEqualPackSize.TabIndex = 7
        Me.chkEqualPackSize.Text = "Equal PackSize Only"
        Me.chkEqualPackSize.UseVisualStyleBackColor = True
        Me.chkEqualPackSize.Visible = False
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(624, 30)
        Me.XpCaption1.TabIndex = 4
        Me.XpCaption1.Text = "Group Of Product For Promotion Entry"
        '
        'labelEffectWithAllItem1
        '
        Me.labelEffectWithAllItem1.AutoSize = True
        Me.labelEffectWithAllItem1.ForeColor = System.Drawing.Color.Red
        Me.labelEffectWithAllItem1.Location = New System.Drawing.Point(364, 42)
        Me.labelEffectWithAllItem1.Name = "labelEffectWithAllItem1"
        Me.labelEffectWithAllItem1.Size = New System.Drawing.Size(231, 13)
        Me.labelEffectWithAllItem1.TabIndex = 24
        Me.labelEffectWithAllItem1.Text = "This group is effect with the adding new items."
        '
        'labelEffectWithAllItem2
        '
        Me.labelEffectWithAllItem2.AutoSize = True
        Me.labelEffectWithAllItem2.ForeColor = System.Drawing.Color.Red
        Me.labelEffectWithAllItem2.Location = New System.Drawing.Point(396, 56)
        Me.labelEffectWithAllItem2.Name = "labelEffectWithAllItem2"
        Me.labelEffectWithAllItem2.Size = New System.Drawing.Size(199, 13)
        Me.labelEffectWithAllItem2.TabIndex = 25
        Me.labelEffectWithAllItem2.Text = "กลุ่มนี้จะรวมรายการสินค้าที่เพิ่มขึ้นใหม่ด้วย"
        '
        'lblRowsCount
        '
        Me.lblRowsCount.Location = New System.Drawing.Point(211, 541)
        Me.lblRowsCount.Name = "lblRowsCount"
        Me.lblRowsCount.Size = New System.Drawing.Size(134, 13)
        Me.lblRowsCount.TabIndex = 15
        Me.lblRowsCount.Text = "Rows :"
        Me.lblRowsCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmEntryGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(624, 576)
        Me.Controls.Add(Me.lblRowsCount)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.TabControlGroup)
        Me.Name = "frmEntryGroup"
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.TabControlGroup, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.XpCaption1, 0)
        Me.Controls.SetChildIndex(Me.lblRowsCount, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControlGroup.ResumeLayout(False)
        Me.PageGroupMember.ResumeLayout(False)
        Me.PageGroupMember.PerformLayout()
        Me.pnlCategory.ResumeLayout(False)
        Me.pnlCategory.PerformLayout()
        Me.pnlItem.ResumeLayout(False)
        Me.pnlItem.PerformLayout()
        Me.pnlClass.ResumeLayout(False)
        Me.pnlClass.PerformLayout()
        CType(Me.MemberGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
