<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRewardPromotion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRewardPromotion))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.txtRewardName = New System.Windows.Forms.TextBox
        Me.txtRewardNo = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.dgDetail = New System.Windows.Forms.DataGridView
        Me.txtQty = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPoint = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblItemDesc = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtItemCode = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbHeader = New System.Windows.Forms.GroupBox
        Me.lblLastModified = New System.Windows.Forms.Label
        Me.btnApproved = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.btnLookupRewardProm = New System.Windows.Forms.Button
        Me.gboxEffective = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chbAlway = New System.Windows.Forms.CheckBox
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker
        Me.gbDetail = New System.Windows.Forms.GroupBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.cboUnit = New System.Windows.Forms.ComboBox
        Me.btnLookupReward = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPoint = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDisplayQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitFactor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitName = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbHeader.SuspendLayout()
        Me.gboxEffective.SuspendLayout()
        Me.gbDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRewardName
        '
        Me.txtRewardName.BackColor = System.Drawing.Color.Pink
        Me.txtRewardName.Location = New System.Drawing.Point(236, 20)
        Me.txtRewardName.MaxLength = 40
        Me.txtRewardName.Name = "txtRewardName"
        Me.txtRewardName.Size = New System.Drawing.Size(327, 21)
        Me.txtRewardName.TabIndex = 3
        Me.txtRewardName.Text = "txtRewardName"
        '
        'txtRewardNo
        '
        Me.txtRewardNo.BackColor = System.Drawing.Color.Pink
        Me.txtRewardNo.Location = New System.Drawing.Point(100, 20)
        Me.txtRewardNo.MaxLength = 10
        Me.txtRewardNo.Name = "txtRewardNo"
        Me.txtRewardNo.Size = New System.Drawing.Size(100, 21)
        Me.txtRewardNo.TabIndex = 1
        Me.txtRewardNo.Text = "txtRewardNo"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Promotion :"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Location = New System.Drawing.Point(92, 242)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 30)
        Me.btnDelete.TabIndex = 11
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Location = New System.Drawing.Point(663, 34)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 30)
        Me.btnAdd.TabIndex = 10
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'dgDetail
        '
        Me.dgDetail.AllowUserToAddRows = False
        Me.dgDetail.AllowUserToDeleteRows = False
        Me.dgDetail.AllowUserToResizeRows = False
        Me.dgDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColItemCode, Me.ColItemDesc, Me.ColPoint, Me.ColDisplayQty, Me.ColQty, Me.ColUnitCode, Me.ColUnitFactor, Me.ColUnitName})
        Me.dgDetail.Location = New System.Drawing.Point(6, 68)
        Me.dgDetail.MultiSelect = False
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.ReadOnly = True
        Me.dgDetail.RowHeadersVisible = False
        Me.dgDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetail.Size = New System.Drawing.Size(758, 168)
        Me.dgDetail.TabIndex = 12
        '
        'txtQty
        '
        Me.txtQty.BackColor = System.Drawing.Color.Pink
        Me.txtQty.Location = New System.Drawing.Point(504, 40)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(50, 21)
        Me.txtQty.TabIndex = 7
        Me.txtQty.Text = "txtQty"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(501, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Quantity"
        '
        'txtPoint
        '
        Me.txtPoint.BackColor = System.Drawing.Color.Pink
        Me.txtPoint.Location = New System.Drawing.Point(428, 40)
        Me.txtPoint.Name = "txtPoint"
        Me.txtPoint.Size = New System.Drawing.Size(70, 21)
        Me.txtPoint.TabIndex = 5
        Me.txtPoint.Text = "txtPoint"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(425, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Point"
        '
        'lblItemDesc
        '
        Me.lblItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblItemDesc.Location = New System.Drawing.Point(142, 40)
        Me.lblItemDesc.Name = "lblItemDesc"
        Me.lblItemDesc.Size = New System.Drawing.Size(281, 20)
        Me.lblItemDesc.TabIndex = 3
        Me.lblItemDesc.Text = "lblRewardName"
        Me.lblItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.Color.Pink
        Me.txtItemCode.Location = New System.Drawing.Point(6, 40)
        Me.txtItemCode.MaxLength = 16
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(100, 21)
        Me.txtItemCode.TabIndex = 1
        Me.txtItemCode.Text = "txtRewardCode"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Code"
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(794, 30)
        Me.XpCaption1.TabIndex = 2
        Me.XpCaption1.Text = "  Reward Promotion Setting"
        '
        'gbHeader
        '
        Me.gbHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbHeader.Controls.Add(Me.lblLastModified)
        Me.gbHeader.Controls.Add(Me.btnApproved)
        Me.gbHeader.Controls.Add(Me.Label2)
        Me.gbHeader.Controls.Add(Me.txtNote)
        Me.gbHeader.Controls.Add(Me.btnLookupRewardProm)
        Me.gbHeader.Controls.Add(Me.gboxEffective)
        Me.gbHeader.Controls.Add(Me.txtRewardName)
        Me.gbHeader.Controls.Add(Me.txtRewardNo)
        Me.gbHeader.Controls.Add(Me.Label1)
        Me.gbHeader.Location = New System.Drawing.Point(12, 36)
        Me.gbHeader.Name = "gbHeader"
        Me.gbHeader.Size = New System.Drawing.Size(770, 140)
        Me.gbHeader.TabIndex = 3
        Me.gbHeader.TabStop = False
        Me.gbHeader.Text = "Reward"
        '
        'lblLastModified
        '
        Me.lblLastModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastModified.Enabled = False
        Me.lblLastModified.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLastModified.ForeColor = System.Drawing.Color.Green
        Me.lblLastModified.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastModified.Location = New System.Drawing.Point(597, 47)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.Size = New System.Drawing.Size(166, 23)
        Me.lblLastModified.TabIndex = 56
        Me.lblLastModified.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLastModified.Visible = False
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.Red
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(663, 14)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 38
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Note :"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(100, 103)
        Me.txtNote.MaxLength = 100
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(463, 21)
        Me.txtNote.TabIndex = 36
        Me.txtNote.Text = "txtNote"
        '
        'btnLookupRewardProm
        '
        Me.btnLookupRewardProm.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupRewardProm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupRewardProm.ImageIndex = 0
        Me.btnLookupRewardProm.ImageList = Me.ImageList1
        Me.btnLookupRewardProm.Location = New System.Drawing.Point(206, 18)
        Me.btnLookupRewardProm.Name = "btnLookupRewardProm"
        Me.btnLookupRewardProm.Size = New System.Drawing.Size(24, 24)
        Me.btnLookupRewardProm.TabIndex = 35
        Me.btnLookupRewardProm.TabStop = False
        Me.btnLookupRewardProm.UseVisualStyleBackColor = False
        '
        'gboxEffective
        '
        Me.gboxEffective.Controls.Add(Me.Label7)
        Me.gboxEffective.Controls.Add(Me.chbAlway)
        Me.gboxEffective.Controls.Add(Me.dtStartDate)
        Me.gboxEffective.Controls.Add(Me.Label8)
        Me.gboxEffective.Controls.Add(Me.dtEndDate)
        Me.gboxEffective.Location = New System.Drawing.Point(100, 47)
        Me.gboxEffective.Name = "gboxEffective"
        Me.gboxEffective.Size = New System.Drawing.Size(463, 50)
        Me.gboxEffective.TabIndex = 34
        Me.gboxEffective.TabStop = False
        Me.gboxEffective.Text = "Reward Effective Date"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(283, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "To :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chbAlway
        '
        Me.chbAlway.Location = New System.Drawing.Point(6, 20)
        Me.chbAlway.Name = "chbAlway"
        Me.chbAlway.Size = New System.Drawing.Size(66, 24)
        Me.chbAlway.TabIndex = 9
        Me.chbAlway.Text = "All Time"
        '
        'dtStartDate
        '
        Me.dtStartDate.CustomFormat = "dd MMMM yyyy"
        Me.dtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStartDate.Location = New System.Drawing.Point(136, 20)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.Size = New System.Drawing.Size(140, 21)
        Me.dtStartDate.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(92, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "From :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtEndDate
        '
        Me.dtEndDate.CustomFormat = "dd MMMM yyyy"
        Me.dtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEndDate.Location = New System.Drawing.Point(315, 20)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(140, 21)
        Me.dtEndDate.TabIndex = 1
        '
        'gbDetail
        '
        Me.gbDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDetail.Controls.Add(Me.btnEdit)
        Me.gbDetail.Controls.Add(Me.cboUnit)
        Me.gbDetail.Controls.Add(Me.btnLookupReward)
        Me.gbDetail.Controls.Add(Me.btnDelete)
        Me.gbDetail.Controls.Add(Me.txtItemCode)
        Me.gbDetail.Controls.Add(Me.btnAdd)
        Me.gbDetail.Controls.Add(Me.dgDetail)
        Me.gbDetail.Controls.Add(Me.lblItemDesc)
        Me.gbDetail.Controls.Add(Me.txtQty)
        Me.gbDetail.Controls.Add(Me.txtPoint)
        Me.gbDetail.Controls.Add(Me.Label9)
        Me.gbDetail.Controls.Add(Me.Label3)
        Me.gbDetail.Controls.Add(Me.Label6)
        Me.gbDetail.Controls.Add(Me.Label4)
        Me.gbDetail.Controls.Add(Me.Label5)
        Me.gbDetail.Location = New System.Drawing.Point(12, 182)
        Me.gbDetail.Name = "gbDetail"
        Me.gbDetail.Size = New System.Drawing.Size(770, 278)
        Me.gbDetail.TabIndex = 4
        Me.gbDetail.TabStop = False
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Location = New System.Drawing.Point(6, 242)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 30)
        Me.btnEdit.TabIndex = 38
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'cboUnit
        '
        Me.cboUnit.BackColor = System.Drawing.Color.Pink
        Me.cboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnit.FormattingEnabled = True
        Me.cboUnit.Location = New System.Drawing.Point(560, 40)
        Me.cboUnit.Name = "cboUnit"
        Me.cboUnit.Size = New System.Drawing.Size(83, 21)
        Me.cboUnit.TabIndex = 37
        '
        'btnLookupReward
        '
        Me.btnLookupReward.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupReward.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupReward.ImageIndex = 0
        Me.btnLookupReward.ImageList = Me.ImageList1
        Me.btnLookupReward.Location = New System.Drawing.Point(112, 38)
        Me.btnLookupReward.Name = "btnLookupReward"
        Me.btnLookupReward.Size = New System.Drawing.Size(24, 24)
        Me.btnLookupReward.TabIndex = 36
        Me.btnLookupReward.TabStop = False
        Me.btnLookupReward.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(139, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Description"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(560, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Unit"
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        Me.ColItemCode.Width = 120
        '
        'ColItemDesc
        '
        Me.ColItemDesc.DataPropertyName = "ItemDesc"
        Me.ColItemDesc.HeaderText = "Description"
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 300
        '
        'ColPoint
        '
        Me.ColPoint.DataPropertyName = "Point"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColPoint.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColPoint.HeaderText = "Point"
        Me.ColPoint.Name = "ColPoint"
        Me.ColPoint.ReadOnly = True
        Me.ColPoint.Width = 80
        '
        'ColDisplayQty
        '
        Me.ColDisplayQty.DataPropertyName = "DisplayQty"
        Me.ColDisplayQty.HeaderText = "Quantity"
        Me.ColDisplayQty.Name = "ColDisplayQty"
        Me.ColDisplayQty.ReadOnly = True
        '
        'ColQty
        '
        Me.ColQty.DataPropertyName = "Qty"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColQty.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColQty.HeaderText = "Quantity"
        Me.ColQty.Name = "ColQty"
        Me.ColQty.ReadOnly = True
        Me.ColQty.Visible = False
        Me.ColQty.Width = 80
        '
        'ColUnitCode
        '
        Me.ColUnitCode.DataPropertyName = "UnitCode"
        Me.ColUnitCode.HeaderText = "UnitCode"
        Me.ColUnitCode.Name = "ColUnitCode"
        Me.ColUnitCode.ReadOnly = True
        Me.ColUnitCode.Visible = False
        '
        'ColUnitFactor
        '
        Me.ColUnitFactor.DataPropertyName = "UnitFactor"
        Me.ColUnitFactor.HeaderText = "UnitFactor"
        Me.ColUnitFactor.Name = "ColUnitFactor"
        Me.ColUnitFactor.ReadOnly = True
        Me.ColUnitFactor.Visible = False
        '
        'ColUnitName
        '
        Me.ColUnitName.DataPropertyName = "UnitName"
        Me.ColUnitName.HeaderText = "UnitName"
        Me.ColUnitName.Name = "ColUnitName"
        Me.ColUnitName.ReadOnly = True
        Me.ColUnitName.Visible = False
        '
        'frmRewardPromotion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 472)
        Me.Controls.Add(Me.gbDetail)
        Me.Controls.Add(Me.gbHeader)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRewardPromotion"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reward Promotion Setting"
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbHeader.ResumeLayout(False)
        Me.gbHeader.PerformLayout()
        Me.gboxEffective.ResumeLayout(False)
        Me.gboxEffective.PerformLayout()
        Me.gbDetail.ResumeLayout(False)
        Me.gbDetail.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtRewardName As System.Windows.Forms.TextBox
    Friend WithEvents txtRewardNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblItemDesc As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPoint As System.Windows.Forms.TextBox
    Friend WithEvents dgDetail As System.Windows.Forms.DataGridView
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbHeader As System.Windows.Forms.GroupBox
    Friend WithEvents gboxEffective As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chbAlway As System.Windows.Forms.CheckBox
    Friend WithEvents btnLookupRewardProm As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents gbDetail As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnLookupReward As System.Windows.Forms.Button
    Friend WithEvents cboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblLastModified As System.Windows.Forms.Label
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPoint As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDisplayQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
