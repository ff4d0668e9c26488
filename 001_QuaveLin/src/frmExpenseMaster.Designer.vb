<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExpenseMaster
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
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.ExpenseGrid = New System.Windows.Forms.DataGridView
        Me.colExpenseType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colExpenseCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colExpenseDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtExpenseDesc = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ComboExpenseType = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtExpenseCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption
        CType(Me.ExpenseGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Location = New System.Drawing.Point(572, 116)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 28)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Location = New System.Drawing.Point(572, 82)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 28)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNew.Location = New System.Drawing.Point(572, 48)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 28)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'ExpenseGrid
        '
        Me.ExpenseGrid.AllowUserToAddRows = False
        Me.ExpenseGrid.AllowUserToDeleteRows = False
        Me.ExpenseGrid.AllowUserToResizeRows = False
        Me.ExpenseGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpenseGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ExpenseGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colExpenseType, Me.colExpenseCode, Me.colExpenseDesc})
        Me.ExpenseGrid.Location = New System.Drawing.Point(12, 174)
        Me.ExpenseGrid.MultiSelect = False
        Me.ExpenseGrid.Name = "ExpenseGrid"
        Me.ExpenseGrid.ReadOnly = True
        Me.ExpenseGrid.RowHeadersVisible = False
        Me.ExpenseGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ExpenseGrid.Size = New System.Drawing.Size(635, 333)
        Me.ExpenseGrid.TabIndex = 1
        '
        'colExpenseType
        '
        Me.colExpenseType.DataPropertyName = "ExpenseType"
        Me.colExpenseType.HeaderText = "Expense Type"
        Me.colExpenseType.Name = "colExpenseType"
        Me.colExpenseType.ReadOnly = True
        Me.colExpenseType.Visible = False
        '
        'colExpenseCode
        '
        Me.colExpenseCode.DataPropertyName = "ExpenseCode"
        Me.colExpenseCode.HeaderText = "Expense Code"
        Me.colExpenseCode.Name = "colExpenseCode"
        Me.colExpenseCode.ReadOnly = True
        Me.colExpenseCode.Width = 110
        '
        'colExpenseDesc
        '
        Me.colExpenseDesc.DataPropertyName = "ExpenseDesc"
        Me.colExpenseDesc.HeaderText = "Expense Description"
        Me.colExpenseDesc.Name = "colExpenseDesc"
        Me.colExpenseDesc.ReadOnly = True
        Me.colExpenseDesc.Width = 400
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Expense Description :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExpenseDesc
        '
        Me.txtExpenseDesc.BackColor = System.Drawing.Color.Pink
        Me.txtExpenseDesc.Location = New System.Drawing.Point(130, 74)
        Me.txtExpenseDesc.MaxLength = 50
        Me.txtExpenseDesc.Name = "txtExpenseDesc"
        Me.txtExpenseDesc.Size = New System.Drawing.Size(399, 21)
        Me.txtExpenseDesc.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ComboExpenseType)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtExpenseDesc)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtExpenseCode)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(554, 120)
        Me.Panel1.TabIndex = 0
        '
        'ComboExpenseType
        '
        Me.ComboExpenseType.BackColor = System.Drawing.Color.Pink
        Me.ComboExpenseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboExpenseType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboExpenseType.FormattingEnabled = True
        Me.ComboExpenseType.Items.AddRange(New Object() {"Income", "Expense"})
        Me.ComboExpenseType.Location = New System.Drawing.Point(130, 20)
        Me.ComboExpenseType.Name = "ComboExpenseType"
        Me.ComboExpenseType.Size = New System.Drawing.Size(121, 21)
        Me.ComboExpenseType.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Expense Code :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExpenseCode
        '
        Me.txtExpenseCode.BackColor = System.Drawing.Color.Pink
        Me.txtExpenseCode.Location = New System.Drawing.Point(130, 47)
        Me.txtExpenseCode.MaxLength = 5
        Me.txtExpenseCode.Name = "txtExpenseCode"
        Me.txtExpenseCode.Size = New System.Drawing.Size(60, 21)
        Me.txtExpenseCode.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Expense Type :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'xpcFormName
        '
        Me.xpcFormName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.Location = New System.Drawing.Point(12, 12)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(635, 30)
        Me.xpcFormName.TabIndex = 5
        Me.xpcFormName.Text = " 1G. Expense Master"
        '
        'frmExpenseMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 519)
        Me.Controls.Add(Me.xpcFormName)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.ExpenseGrid)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExpenseMaster"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.ExpenseGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents ExpenseGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtExpenseDesc As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboExpenseType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtExpenseCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents colExpenseType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colExpenseCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colExpenseDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
End Class
