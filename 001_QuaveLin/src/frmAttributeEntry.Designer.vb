<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttributeEntry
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
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption()
        Me.gbHeader = New System.Windows.Forms.GroupBox()
        Me.chbActive = New System.Windows.Forms.CheckBox()
        Me.txtTableDesc = New System.Windows.Forms.TextBox()
        Me.txtTableCode = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gbDetail = New System.Windows.Forms.GroupBox()
        Me.chbDataActive = New System.Windows.Forms.CheckBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.txtDataDesc = New System.Windows.Forms.TextBox()
        Me.txtDataCode = New System.Windows.Forms.TextBox()
        Me.dgDetail = New System.Windows.Forms.DataGridView()
        Me.ColTableCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDataCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDataDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColActive = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.gbHeader.SuspendLayout()
        Me.gbDetail.SuspendLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'xpcFormName
        '
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(740, 30)
        Me.xpcFormName.TabIndex = 1
        Me.xpcFormName.Text = "Attribute Group Entry"
        '
        'gbHeader
        '
        Me.gbHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbHeader.Controls.Add(Me.chbActive)
        Me.gbHeader.Controls.Add(Me.txtTableDesc)
        Me.gbHeader.Controls.Add(Me.txtTableCode)
        Me.gbHeader.Controls.Add(Me.Label3)
        Me.gbHeader.Controls.Add(Me.Label4)
        Me.gbHeader.Location = New System.Drawing.Point(12, 36)
        Me.gbHeader.Name = "gbHeader"
        Me.gbHeader.Size = New System.Drawing.Size(716, 60)
        Me.gbHeader.TabIndex = 0
        Me.gbHeader.TabStop = False
        Me.gbHeader.Text = "Group Header"
        '
        'chbActive
        '
        Me.chbActive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbActive.AutoSize = True
        Me.chbActive.Checked = True
        Me.chbActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbActive.Location = New System.Drawing.Point(547, 35)
        Me.chbActive.Name = "chbActive"
        Me.chbActive.Size = New System.Drawing.Size(56, 17)
        Me.chbActive.TabIndex = 2
        Me.chbActive.Text = "Active"
        Me.chbActive.UseVisualStyleBackColor = True
        '
        'txtTableDesc
        '
        Me.txtTableDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTableDesc.BackColor = System.Drawing.Color.Pink
        Me.txtTableDesc.Location = New System.Drawing.Point(9, 33)
        Me.txtTableDesc.MaxLength = 50
        Me.txtTableDesc.Name = "txtTableDesc"
        Me.txtTableDesc.Size = New System.Drawing.Size(532, 21)
        Me.txtTableDesc.TabIndex = 1
        '
        'txtTableCode
        '
        Me.txtTableCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTableCode.Enabled = False
        Me.txtTableCode.Location = New System.Drawing.Point(609, 33)
        Me.txtTableCode.MaxLength = 10
        Me.txtTableCode.Name = "txtTableCode"
        Me.txtTableCode.Size = New System.Drawing.Size(100, 21)
        Me.txtTableCode.TabIndex = 0
        Me.txtTableCode.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Description"
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Location = New System.Drawing.Point(606, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Code"
        Me.Label4.Visible = False
        '
        'gbDetail
        '
        Me.gbDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDetail.Controls.Add(Me.chbDataActive)
        Me.gbDetail.Controls.Add(Me.btnDelete)
        Me.gbDetail.Controls.Add(Me.btnEdit)
        Me.gbDetail.Controls.Add(Me.btnAdd)
        Me.gbDetail.Controls.Add(Me.txtDataDesc)
        Me.gbDetail.Controls.Add(Me.txtDataCode)
        Me.gbDetail.Controls.Add(Me.dgDetail)
        Me.gbDetail.Controls.Add(Me.Label2)
        Me.gbDetail.Controls.Add(Me.Label1)
        Me.gbDetail.Location = New System.Drawing.Point(12, 102)
        Me.gbDetail.Name = "gbDetail"
        Me.gbDetail.Size = New System.Drawing.Size(716, 288)
        Me.gbDetail.TabIndex = 1
        Me.gbDetail.TabStop = False
        Me.gbDetail.Text = "Group Detail"
        '
        'chbDataActive
        '
        Me.chbDataActive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chbDataActive.AutoSize = True
        Me.chbDataActive.Checked = True
        Me.chbDataActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbDataActive.Enabled = False
        Me.chbDataActive.Location = New System.Drawing.Point(611, 118)
        Me.chbDataActive.Name = "chbDataActive"
        Me.chbDataActive.Size = New System.Drawing.Size(56, 17)
        Me.chbDataActive.TabIndex = 9
        Me.chbDataActive.Text = "Active"
        Me.chbDataActive.UseVisualStyleBackColor = True
        Me.chbDataActive.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Location = New System.Drawing.Point(611, 89)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 23)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Location = New System.Drawing.Point(611, 60)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 23)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Location = New System.Drawing.Point(611, 31)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'txtDataDesc
        '
        Me.txtDataDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataDesc.BackColor = System.Drawing.Color.Pink
        Me.txtDataDesc.Location = New System.Drawing.Point(9, 33)
        Me.txtDataDesc.MaxLength = 50
        Me.txtDataDesc.Name = "txtDataDesc"
        Me.txtDataDesc.Size = New System.Drawing.Size(532, 21)
        Me.txtDataDesc.TabIndex = 1
        '
        'txtDataCode
        '
        Me.txtDataCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataCode.Enabled = False
        Me.txtDataCode.Location = New System.Drawing.Point(611, 161)
        Me.txtDataCode.MaxLength = 10
        Me.txtDataCode.Name = "txtDataCode"
        Me.txtDataCode.Size = New System.Drawing.Size(100, 21)
        Me.txtDataCode.TabIndex = 0
        Me.txtDataCode.Visible = False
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
        Me.dgDetail.ColumnHeadersVisible = False
        Me.dgDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColTableCode, Me.ColDataCode, Me.ColDataDesc, Me.ColActive})
        Me.dgDetail.Location = New System.Drawing.Point(6, 60)
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.ReadOnly = True
        Me.dgDetail.RowHeadersVisible = False
        Me.dgDetail.RowHeadersWidth = 30
        Me.dgDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetail.ShowCellErrors = False
        Me.dgDetail.ShowCellToolTips = False
        Me.dgDetail.ShowEditingIcon = False
        Me.dgDetail.ShowRowErrors = False
        Me.dgDetail.Size = New System.Drawing.Size(535, 222)
        Me.dgDetail.TabIndex = 5
        '
        'ColTableCode
        '
        Me.ColTableCode.DataPropertyName = "TableCode"
        Me.ColTableCode.HeaderText = "TableCode"
        Me.ColTableCode.Name = "ColTableCode"
        Me.ColTableCode.ReadOnly = True
        Me.ColTableCode.Visible = False
        '
        'ColDataCode
        '
        Me.ColDataCode.DataPropertyName = "DataCode"
        Me.ColDataCode.HeaderText = "Code"
        Me.ColDataCode.Name = "ColDataCode"
        Me.ColDataCode.ReadOnly = True
        Me.ColDataCode.Visible = False
        '
        'ColDataDesc
        '
        Me.ColDataDesc.DataPropertyName = "DataDesc"
        Me.ColDataDesc.HeaderText = "Description"
        Me.ColDataDesc.Name = "ColDataDesc"
        Me.ColDataDesc.ReadOnly = True
        Me.ColDataDesc.Width = 250
        '
        'ColActive
        '
        Me.ColActive.DataPropertyName = "Active"
        Me.ColActive.HeaderText = "Active"
        Me.ColActive.Name = "ColActive"
        Me.ColActive.ReadOnly = True
        Me.ColActive.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColActive.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColActive.Visible = False
        Me.ColActive.Width = 60
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Description"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Location = New System.Drawing.Point(608, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Code"
        Me.Label1.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(12, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 32)
        Me.btnSave.TabIndex = 0
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(106, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 1
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.btnSave)
        Me.pnlButton.Controls.Add(Me.btnClose)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButton.Location = New System.Drawing.Point(0, 390)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(740, 50)
        Me.pnlButton.TabIndex = 2
        '
        'frmAttributeEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(740, 440)
        Me.Controls.Add(Me.gbDetail)
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.gbHeader)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAttributeEntry"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gbHeader.ResumeLayout(False)
        Me.gbHeader.PerformLayout()
        Me.gbDetail.ResumeLayout(False)
        Me.gbDetail.PerformLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbHeader As System.Windows.Forms.GroupBox
    Friend WithEvents gbDetail As System.Windows.Forms.GroupBox
    Friend WithEvents chbActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtTableDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtTableCode As System.Windows.Forms.TextBox
    Friend WithEvents dgDetail As System.Windows.Forms.DataGridView
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents txtDataDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtDataCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents chbDataActive As System.Windows.Forms.CheckBox
    Friend WithEvents ColTableCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDataCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDataDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColActive As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
