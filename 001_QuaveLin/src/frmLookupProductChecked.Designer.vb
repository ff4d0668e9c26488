<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLookupProductChecked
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
        Me.ProductGrid = New System.Windows.Forms.DataGridView
        Me.ColChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColSuperSKU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.txtKeyword = New System.Windows.Forms.TextBox
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.cboClass = New System.Windows.Forms.ComboBox
        Me.chbAllClass = New System.Windows.Forms.CheckBox
        Me.chbAllCategory = New System.Windows.Forms.CheckBox
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.pnlClassCategory = New System.Windows.Forms.Panel
        Me.chbSelectAll = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.xpcTotalRecord = New SteepValley.Windows.Forms.XPCaption
        CType(Me.ProductGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlClassCategory.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProductGrid
        '
        Me.ProductGrid.AllowUserToAddRows = False
        Me.ProductGrid.AllowUserToDeleteRows = False
        Me.ProductGrid.AllowUserToResizeRows = False
        Me.ProductGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProductGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ProductGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChecked, Me.ColSuperSKU, Me.ColItemCode, Me.ColItemName})
        Me.ProductGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.ProductGrid.Location = New System.Drawing.Point(1, 125)
        Me.ProductGrid.MultiSelect = False
        Me.ProductGrid.Name = "ProductGrid"
        Me.ProductGrid.ReadOnly = True
        Me.ProductGrid.RowHeadersVisible = False
        Me.ProductGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ProductGrid.ShowEditingIcon = False
        Me.ProductGrid.Size = New System.Drawing.Size(542, 321)
        Me.ProductGrid.TabIndex = 3
        '
        'ColChecked
        '
        Me.ColChecked.DataPropertyName = "UseChecked"
        Me.ColChecked.HeaderText = "#"
        Me.ColChecked.Name = "ColChecked"
        Me.ColChecked.ReadOnly = True
        Me.ColChecked.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColChecked.Width = 30
        '
        'ColSuperSKU
        '
        Me.ColSuperSKU.DataPropertyName = "SuperSKU"
        Me.ColSuperSKU.HeaderText = "Super SKU"
        Me.ColSuperSKU.Name = "ColSuperSKU"
        Me.ColSuperSKU.ReadOnly = True
        Me.ColSuperSKU.Visible = False
        Me.ColSuperSKU.Width = 120
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        Me.ColItemCode.Width = 120
        '
        'ColItemName
        '
        Me.ColItemName.DataPropertyName = "ItemDesc"
        Me.ColItemName.HeaderText = "Description"
        Me.ColItemName.Name = "ColItemName"
        Me.ColItemName.ReadOnly = True
        Me.ColItemName.Width = 300
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(452, 452)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(346, 452)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(100, 30)
        Me.btnSelect.TabIndex = 5
        Me.btnSelect.Text = "Select"
        '
        'txtKeyword
        '
        Me.txtKeyword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKeyword.Location = New System.Drawing.Point(117, 98)
        Me.txtKeyword.Name = "txtKeyword"
        Me.txtKeyword.Size = New System.Drawing.Size(300, 21)
        Me.txtKeyword.TabIndex = 8
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.CornflowerBlue
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.DarkBlue
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(544, 30)
        Me.XpCaption1.TabIndex = 9
        Me.XpCaption1.Text = "Lookup - Product"
        '
        'cboClass
        '
        Me.cboClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClass.FormattingEnabled = True
        Me.cboClass.Location = New System.Drawing.Point(40, 26)
        Me.cboClass.Name = "cboClass"
        Me.cboClass.Size = New System.Drawing.Size(220, 21)
        Me.cboClass.TabIndex = 10
        '
        'chbAllClass
        '
        Me.chbAllClass.AutoSize = True
        Me.chbAllClass.Location = New System.Drawing.Point(40, 6)
        Me.chbAllClass.Name = "chbAllClass"
        Me.chbAllClass.Size = New System.Drawing.Size(65, 17)
        Me.chbAllClass.TabIndex = 11
        Me.chbAllClass.Text = "All Class"
        Me.chbAllClass.UseVisualStyleBackColor = True
        '
        'chbAllCategory
        '
        Me.chbAllCategory.AutoSize = True
        Me.chbAllCategory.Location = New System.Drawing.Point(266, 6)
        Me.chbAllCategory.Name = "chbAllCategory"
        Me.chbAllCategory.Size = New System.Drawing.Size(85, 17)
        Me.chbAllCategory.TabIndex = 12
        Me.chbAllCategory.Text = "All Category"
        Me.chbAllCategory.UseVisualStyleBackColor = True
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(266, 26)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(220, 21)
        Me.cboCategory.TabIndex = 13
        '
        'pnlClassCategory
        '
        Me.pnlClassCategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlClassCategory.Controls.Add(Me.cboCategory)
        Me.pnlClassCategory.Controls.Add(Me.cboClass)
        Me.pnlClassCategory.Controls.Add(Me.chbAllClass)
        Me.pnlClassCategory.Controls.Add(Me.chbAllCategory)
        Me.pnlClassCategory.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClassCategory.Location = New System.Drawing.Point(0, 30)
        Me.pnlClassCategory.Name = "pnlClassCategory"
        Me.pnlClassCategory.Size = New System.Drawing.Size(544, 60)
        Me.pnlClassCategory.TabIndex = 14
        '
        'chbSelectAll
        '
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Location = New System.Drawing.Point(12, 452)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chbSelectAll.TabIndex = 24
        Me.chbSelectAll.Text = "Select All"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 20)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Keyword :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'xpcTotalRecord
        '
        Me.xpcTotalRecord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcTotalRecord.InactiveGradientHighColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveGradientLowColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveTextColor = System.Drawing.Color.Red
        Me.xpcTotalRecord.Location = New System.Drawing.Point(152, 452)
        Me.xpcTotalRecord.Name = "xpcTotalRecord"
        Me.xpcTotalRecord.Size = New System.Drawing.Size(188, 20)
        Me.xpcTotalRecord.TabIndex = 32
        Me.xpcTotalRecord.Text = "Total    0  Record"
        '
        'frmLookupProductChecked
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.xpcTotalRecord)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chbSelectAll)
        Me.Controls.Add(Me.pnlClassCategory)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.txtKeyword)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.ProductGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupProductChecked"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.ProductGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlClassCategory.ResumeLayout(False)
        Me.pnlClassCategory.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProductGrid As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents txtKeyword As System.Windows.Forms.TextBox
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents cboClass As System.Windows.Forms.ComboBox
    Friend WithEvents chbAllClass As System.Windows.Forms.CheckBox
    Friend WithEvents chbAllCategory As System.Windows.Forms.CheckBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents pnlClassCategory As System.Windows.Forms.Panel
    Friend WithEvents chbSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents ColChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColSuperSKU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents xpcTotalRecord As SteepValley.Windows.Forms.XPCaption
End Class
