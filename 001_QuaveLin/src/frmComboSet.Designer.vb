<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComboSet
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComboSet))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.xcpName = New SteepValley.Windows.Forms.XPCaption
        Me.btnApproved = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtCSetDesc = New System.Windows.Forms.TextBox
        Me.txtCSetNo = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gboxEffectiveDate = New System.Windows.Forms.GroupBox
        Me.lblEndDate = New System.Windows.Forms.Label
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker
        Me.chbAlway = New System.Windows.Forms.CheckBox
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.txtMaximumSet = New System.Windows.Forms.TextBox
        Me.chbMultiGroup = New System.Windows.Forms.CheckBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnAttribute = New System.Windows.Forms.Button
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.chbMaximumSet = New System.Windows.Forms.CheckBox
        Me.btnLookupComboSet = New System.Windows.Forms.Button
        Me.gbGroupDetail = New System.Windows.Forms.GroupBox
        Me.pnlGroup = New System.Windows.Forms.Panel
        Me.lblMinimumSKU = New System.Windows.Forms.Label
        Me.btnLookupGroup = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnNewGroup = New System.Windows.Forms.Button
        Me.pnlQtyPerSet = New System.Windows.Forms.Panel
        Me.txtQtyPerSet = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnEditGroup = New System.Windows.Forms.Button
        Me.btnAddAndEdit = New System.Windows.Forms.Button
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnViewStep = New System.Windows.Forms.Button
        Me.btnComboSetStep = New System.Windows.Forms.Button
        Me.dgDetail = New System.Windows.Forms.DataGridView
        Me.ColGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColQtyPerSet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gboxEffectiveDate.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.gbGroupDetail.SuspendLayout()
        Me.pnlGroup.SuspendLayout()
        Me.pnlQtyPerSet.SuspendLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'xcpName
        '
        Me.xcpName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xcpName.Location = New System.Drawing.Point(3, 3)
        Me.xcpName.Name = "xcpName"
        Me.xcpName.Size = New System.Drawing.Size(300, 30)
        Me.xcpName.TabIndex = 36
        Me.xcpName.Text = "  Setup Combo Set Promotion"
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.Red
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(309, 3)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 37
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(21, 75)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 13)
        Me.Label24.TabIndex = 41
        Me.Label24.Text = "Description :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCSetDesc
        '
        Me.txtCSetDesc.BackColor = System.Drawing.Color.Pink
        Me.txtCSetDesc.Location = New System.Drawing.Point(120, 72)
        Me.txtCSetDesc.MaxLength = 30
        Me.txtCSetDesc.Name = "txtCSetDesc"
        Me.txtCSetDesc.Size = New System.Drawing.Size(278, 21)
        Me.txtCSetDesc.TabIndex = 42
        Me.txtCSetDesc.Text = "txtCSetDesc"
        '
        'txtCSetNo
        '
        Me.txtCSetNo.BackColor = System.Drawing.Color.Pink
        Me.txtCSetNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCSetNo.ForeColor = System.Drawing.Color.DarkRed
        Me.txtCSetNo.Location = New System.Drawing.Point(120, 45)
        Me.txtCSetNo.MaxLength = 10
        Me.txtCSetNo.Name = "txtCSetNo"
        Me.txtCSetNo.Size = New System.Drawing.Size(89, 21)
        Me.txtCSetNo.TabIndex = 39
        Me.txtCSetNo.Text = "txtCSetNo"
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(21, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "Promotion No. :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'gboxEffectiveDate
        '
        Me.gboxEffectiveDate.Controls.Add(Me.lblEndDate)
        Me.gboxEffectiveDate.Controls.Add(Me.lblStartDate)
        Me.gboxEffectiveDate.Controls.Add(Me.dtEndDate)
        Me.gboxEffectiveDate.Controls.Add(Me.dtStartDate)
        Me.gboxEffectiveDate.Controls.Add(Me.chbAlway)
        Me.gboxEffectiveDate.Location = New System.Drawing.Point(120, 124)
        Me.gboxEffectiveDate.Name = "gboxEffectiveDate"
        Me.gboxEffectiveDate.Size = New System.Drawing.Size(482, 50)
        Me.gboxEffectiveDate.TabIndex = 44
        Me.gboxEffectiveDate.TabStop = False
        Me.gboxEffectiveDate.Text = "Effective Date"
        '
        'lblEndDate
        '
        Me.lblEndDate.Location = New System.Drawing.Point(274, 24)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(40, 13)
        Me.lblEndDate.TabIndex = 3
        Me.lblEndDate.Text = "To :"
        Me.lblEndDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(92, 24)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(40, 13)
        Me.lblStartDate.TabIndex = 2
        Me.lblStartDate.Text = "From :"
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtEndDate
        '
        Me.dtEndDate.CustomFormat = "dd MMMM yyyy"
        Me.dtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEndDate.Location = New System.Drawing.Point(320, 20)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(130, 21)
        Me.dtEndDate.TabIndex = 1
        '
        'dtStartDate
        '
        Me.dtStartDate.CustomFormat = "dd MMMM yyyy"
        Me.dtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStartDate.Location = New System.Drawing.Point(138, 20)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.Size = New System.Drawing.Size(130, 21)
        Me.dtStartDate.TabIndex = 0
        '
        'chbAlway
        '
        Me.chbAlway.Location = New System.Drawing.Point(6, 19)
        Me.chbAlway.Name = "chbAlway"
        Me.chbAlway.Size = New System.Drawing.Size(80, 24)
        Me.chbAlway.TabIndex = 9
        Me.chbAlway.Text = "All Time"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.txtMaximumSet)
        Me.pnlHeader.Controls.Add(Me.chbMultiGroup)
        Me.pnlHeader.Controls.Add(Me.txtNote)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.btnAttribute)
        Me.pnlHeader.Controls.Add(Me.pnlButton)
        Me.pnlHeader.Controls.Add(Me.xcpName)
        Me.pnlHeader.Controls.Add(Me.gboxEffectiveDate)
        Me.pnlHeader.Controls.Add(Me.chbMaximumSet)
        Me.pnlHeader.Controls.Add(Me.btnApproved)
        Me.pnlHeader.Controls.Add(Me.btnLookupComboSet)
        Me.pnlHeader.Controls.Add(Me.Label13)
        Me.pnlHeader.Controls.Add(Me.Label24)
        Me.pnlHeader.Controls.Add(Me.txtCSetNo)
        Me.pnlHeader.Controls.Add(Me.txtCSetDesc)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(944, 280)
        Me.pnlHeader.TabIndex = 45
        '
        'txtMaximumSet
        '
        Me.txtMaximumSet.Location = New System.Drawing.Point(276, 97)
        Me.txtMaximumSet.Name = "txtMaximumSet"
        Me.txtMaximumSet.Size = New System.Drawing.Size(50, 21)
        Me.txtMaximumSet.TabIndex = 58
        '
        'chbMultiGroup
        '
        Me.chbMultiGroup.AutoSize = True
        Me.chbMultiGroup.Location = New System.Drawing.Point(120, 230)
        Me.chbMultiGroup.Name = "chbMultiGroup"
        Me.chbMultiGroup.Size = New System.Drawing.Size(154, 17)
        Me.chbMultiGroup.TabIndex = 57
        Me.chbMultiGroup.Text = "Multiple Groups Combo Set"
        Me.chbMultiGroup.UseVisualStyleBackColor = True
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(120, 180)
        Me.txtNote.MaxLength = 200
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(374, 40)
        Me.txtNote.TabIndex = 56
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(46, 183)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Note :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAttribute
        '
        Me.btnAttribute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAttribute.BackColor = System.Drawing.SystemColors.Control
        Me.btnAttribute.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAttribute.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnAttribute.Location = New System.Drawing.Point(682, 230)
        Me.btnAttribute.Name = "btnAttribute"
        Me.btnAttribute.Size = New System.Drawing.Size(250, 30)
        Me.btnAttribute.TabIndex = 52
        Me.btnAttribute.TabStop = False
        Me.btnAttribute.Text = "Select Customer for Promotion"
        Me.btnAttribute.UseVisualStyleBackColor = False
        '
        'pnlButton
        '
        Me.pnlButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlButton.Controls.Add(Me.btnSave)
        Me.pnlButton.Controls.Add(Me.btnClose)
        Me.pnlButton.Location = New System.Drawing.Point(682, 3)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(259, 36)
        Me.pnlButton.TabIndex = 47
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(70, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 17
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnClose.Location = New System.Drawing.Point(176, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 30)
        Me.btnClose.TabIndex = 19
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'chbMaximumSet
        '
        Me.chbMaximumSet.AutoSize = True
        Me.chbMaximumSet.Location = New System.Drawing.Point(120, 99)
        Me.chbMaximumSet.Name = "chbMaximumSet"
        Me.chbMaximumSet.Size = New System.Drawing.Size(150, 17)
        Me.chbMaximumSet.TabIndex = 29
        Me.chbMaximumSet.Text = "Maximum Free Combo Set"
        Me.chbMaximumSet.UseVisualStyleBackColor = True
        '
        'btnLookupComboSet
        '
        Me.btnLookupComboSet.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupComboSet.Enabled = False
        Me.btnLookupComboSet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupComboSet.ImageIndex = 0
        Me.btnLookupComboSet.ImageList = Me.ImageList1
        Me.btnLookupComboSet.Location = New System.Drawing.Point(215, 43)
        Me.btnLookupComboSet.Name = "btnLookupComboSet"
        Me.btnLookupComboSet.Size = New System.Drawing.Size(24, 24)
        Me.btnLookupComboSet.TabIndex = 43
        Me.btnLookupComboSet.TabStop = False
        Me.btnLookupComboSet.UseVisualStyleBackColor = False
        Me.btnLookupComboSet.Visible = False
        '
        'gbGroupDetail
        '
        Me.gbGroupDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gbGroupDetail.Controls.Add(Me.pnlGroup)
        Me.gbGroupDetail.Controls.Add(Me.btnViewStep)
        Me.gbGroupDetail.Controls.Add(Me.btnComboSetStep)
        Me.gbGroupDetail.Controls.Add(Me.dgDetail)
        Me.gbGroupDetail.Location = New System.Drawing.Point(12, 286)
        Me.gbGroupDetail.Name = "gbGroupDetail"
        Me.gbGroupDetail.Size = New System.Drawing.Size(920, 223)
        Me.gbGroupDetail.TabIndex = 46
        Me.gbGroupDetail.TabStop = False
        Me.gbGroupDetail.Text = "Combo Set Group"
        '
        'pnlGroup
        '
        Me.pnlGroup.Controls.Add(Me.lblMinimumSKU)
        Me.pnlGroup.Controls.Add(Me.btnLookupGroup)
        Me.pnlGroup.Controls.Add(Me.Label3)
        Me.pnlGroup.Controls.Add(Me.btnNewGroup)
        Me.pnlGroup.Controls.Add(Me.pnlQtyPerSet)
        Me.pnlGroup.Controls.Add(Me.btnEditGroup)
        Me.pnlGroup.Controls.Add(Me.btnAddAndEdit)
        Me.pnlGroup.Controls.Add(Me.txtCode)
        Me.pnlGroup.Controls.Add(Me.Label14)
        Me.pnlGroup.Controls.Add(Me.lblDescription)
        Me.pnlGroup.Controls.Add(Me.Label15)
        Me.pnlGroup.Location = New System.Drawing.Point(6, 20)
        Me.pnlGroup.Name = "pnlGroup"
        Me.pnlGroup.Size = New System.Drawing.Size(416, 197)
        Me.pnlGroup.TabIndex = 58
        '
        'lblMinimumSKU
        '
        Me.lblMinimumSKU.BackColor = System.Drawing.Color.Pink
        Me.lblMinimumSKU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMinimumSKU.Location = New System.Drawing.Point(102, 82)
        Me.lblMinimumSKU.Name = "lblMinimumSKU"
        Me.lblMinimumSKU.Size = New System.Drawing.Size(50, 21)
        Me.lblMinimumSKU.TabIndex = 55
        Me.lblMinimumSKU.Text = "lblMinimumSKU"
        Me.lblMinimumSKU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupGroup
        '
        Me.btnLookupGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLookupGroup.ImageIndex = 0
        Me.btnLookupGroup.Location = New System.Drawing.Point(102, 3)
        Me.btnLookupGroup.Name = "btnLookupGroup"
        Me.btnLookupGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnLookupGroup.TabIndex = 23
        Me.btnLookupGroup.TabStop = False
        Me.btnLookupGroup.Text = "Select Group"
        Me.btnLookupGroup.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(0, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Minimum SKU :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNewGroup
        '
        Me.btnNewGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnNewGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNewGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNewGroup.Location = New System.Drawing.Point(208, 3)
        Me.btnNewGroup.Name = "btnNewGroup"
        Me.btnNewGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnNewGroup.TabIndex = 24
        Me.btnNewGroup.TabStop = False
        Me.btnNewGroup.Text = "New Group"
        Me.btnNewGroup.UseVisualStyleBackColor = False
        '
        'pnlQtyPerSet
        '
        Me.pnlQtyPerSet.Controls.Add(Me.txtQtyPerSet)
        Me.pnlQtyPerSet.Controls.Add(Me.Label2)
        Me.pnlQtyPerSet.Location = New System.Drawing.Point(3, 112)
        Me.pnlQtyPerSet.Name = "pnlQtyPerSet"
        Me.pnlQtyPerSet.Size = New System.Drawing.Size(411, 30)
        Me.pnlQtyPerSet.TabIndex = 53
        '
        'txtQtyPerSet
        '
        Me.txtQtyPerSet.BackColor = System.Drawing.Color.Pink
        Me.txtQtyPerSet.Location = New System.Drawing.Point(149, 3)
        Me.txtQtyPerSet.MaxLength = 10
        Me.txtQtyPerSet.Name = "txtQtyPerSet"
        Me.txtQtyPerSet.Size = New System.Drawing.Size(50, 21)
        Me.txtQtyPerSet.TabIndex = 52
        Me.txtQtyPerSet.Text = "txtQtyPerSet"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 16)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Quantity Per Set :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnEditGroup
        '
        Me.btnEditGroup.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEditGroup.Location = New System.Drawing.Point(314, 3)
        Me.btnEditGroup.Name = "btnEditGroup"
        Me.btnEditGroup.Size = New System.Drawing.Size(100, 24)
        Me.btnEditGroup.TabIndex = 25
        Me.btnEditGroup.TabStop = False
        Me.btnEditGroup.Text = "Edit Group"
        Me.btnEditGroup.UseVisualStyleBackColor = False
        '
        'btnAddAndEdit
        '
        Me.btnAddAndEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddAndEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAndEdit.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnAddAndEdit.Location = New System.Drawing.Point(102, 163)
        Me.btnAddAndEdit.Name = "btnAddAndEdit"
        Me.btnAddAndEdit.Size = New System.Drawing.Size(206, 26)
        Me.btnAddAndEdit.TabIndex = 49
        Me.btnAddAndEdit.Text = "Add / Edit to promotion"
        Me.btnAddAndEdit.UseVisualStyleBackColor = False
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.Pink
        Me.txtCode.Enabled = False
        Me.txtCode.Location = New System.Drawing.Point(102, 33)
        Me.txtCode.MaxLength = 10
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(100, 21)
        Me.txtCode.TabIndex = 26
        Me.txtCode.Text = "txtCode"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(0, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Description :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Pink
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDescription.Location = New System.Drawing.Point(102, 57)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(312, 21)
        Me.lblDescription.TabIndex = 28
        Me.lblDescription.Text = "lblDescription"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(0, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 16)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "Group Code :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnViewStep
        '
        Me.btnViewStep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewStep.BackColor = System.Drawing.SystemColors.Control
        Me.btnViewStep.Enabled = False
        Me.btnViewStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnViewStep.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnViewStep.Location = New System.Drawing.Point(774, 181)
        Me.btnViewStep.Name = "btnViewStep"
        Me.btnViewStep.Size = New System.Drawing.Size(140, 30)
        Me.btnViewStep.TabIndex = 48
        Me.btnViewStep.Text = "View Step"
        Me.btnViewStep.UseVisualStyleBackColor = False
        Me.btnViewStep.Visible = False
        '
        'btnComboSetStep
        '
        Me.btnComboSetStep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnComboSetStep.BackColor = System.Drawing.SystemColors.Control
        Me.btnComboSetStep.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnComboSetStep.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnComboSetStep.Location = New System.Drawing.Point(428, 180)
        Me.btnComboSetStep.Name = "btnComboSetStep"
        Me.btnComboSetStep.Size = New System.Drawing.Size(200, 30)
        Me.btnComboSetStep.TabIndex = 46
        Me.btnComboSetStep.Text = "Combo Set Step"
        Me.btnComboSetStep.UseVisualStyleBackColor = False
        '
        'dgDetail
        '
        Me.dgDetail.AllowUserToAddRows = False
        Me.dgDetail.AllowUserToDeleteRows = False
        Me.dgDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColGroupCode, Me.Column2, Me.Column4, Me.ColQtyPerSet})
        Me.dgDetail.Location = New System.Drawing.Point(428, 20)
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.ReadOnly = True
        Me.dgDetail.RowHeadersVisible = False
        Me.dgDetail.RowHeadersWidth = 30
        Me.dgDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetail.Size = New System.Drawing.Size(486, 142)
        Me.dgDetail.TabIndex = 47
        '
        'ColGroupCode
        '
        Me.ColGroupCode.DataPropertyName = "GroupCode"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ColGroupCode.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColGroupCode.HeaderText = "Code"
        Me.ColGroupCode.Name = "ColGroupCode"
        Me.ColGroupCode.ReadOnly = True
        Me.ColGroupCode.Width = 80
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "GroupDesc"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column2.HeaderText = "Description"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 190
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "MinimumSKU"
        Me.Column4.HeaderText = "Minimum SKU"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'ColQtyPerSet
        '
        Me.ColQtyPerSet.DataPropertyName = "QtyPerSet"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColQtyPerSet.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColQtyPerSet.HeaderText = "Quantity Per Set"
        Me.ColQtyPerSet.Name = "ColQtyPerSet"
        Me.ColQtyPerSet.ReadOnly = True
        Me.ColQtyPerSet.Width = 110
        '
        'frmComboSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 521)
        Me.Controls.Add(Me.gbGroupDetail)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComboSet"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gboxEffectiveDate.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlButton.ResumeLayout(False)
        Me.gbGroupDetail.ResumeLayout(False)
        Me.pnlGroup.ResumeLayout(False)
        Me.pnlGroup.PerformLayout()
        Me.pnlQtyPerSet.ResumeLayout(False)
        Me.pnlQtyPerSet.PerformLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xcpName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtCSetDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtCSetNo As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents gboxEffectiveDate As System.Windows.Forms.GroupBox
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chbAlway As System.Windows.Forms.CheckBox
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents gbGroupDetail As System.Windows.Forms.GroupBox
    Friend WithEvents btnEditGroup As System.Windows.Forms.Button
    Friend WithEvents btnNewGroup As System.Windows.Forms.Button
    Friend WithEvents btnLookupGroup As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents chbMaximumSet As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnComboSetStep As System.Windows.Forms.Button
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgDetail As System.Windows.Forms.DataGridView
    Friend WithEvents btnViewStep As System.Windows.Forms.Button
    Friend WithEvents btnAttribute As System.Windows.Forms.Button
    Friend WithEvents btnAddAndEdit As System.Windows.Forms.Button
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtQtyPerSet As System.Windows.Forms.TextBox
    Friend WithEvents pnlQtyPerSet As System.Windows.Forms.Panel
    Friend WithEvents lblMinimumSKU As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chbMultiGroup As System.Windows.Forms.CheckBox
    Friend WithEvents pnlGroup As System.Windows.Forms.Panel
    Friend WithEvents btnLookupComboSet As System.Windows.Forms.Button
    Friend WithEvents txtMaximumSet As System.Windows.Forms.TextBox
    Friend WithEvents ColGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQtyPerSet As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
