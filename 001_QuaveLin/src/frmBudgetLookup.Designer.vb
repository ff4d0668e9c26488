<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmBudgetLookup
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.dgDetail = New System.Windows.Forms.DataGridView
        Me.ColBudgetCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColBudgetDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColActive = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.xpcName = New SteepValley.Windows.Forms.XPCaption
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(347, 330)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(266, 330)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 30)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "Select"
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
        Me.dgDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColBudgetCode, Me.ColBudgetDesc, Me.ColActive})
        Me.dgDetail.Location = New System.Drawing.Point(1, 36)
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.ReadOnly = True
        Me.dgDetail.RowHeadersVisible = False
        Me.dgDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDetail.ShowCellErrors = False
        Me.dgDetail.ShowCellToolTips = False
        Me.dgDetail.ShowEditingIcon = False
        Me.dgDetail.ShowRowErrors = False
        Me.dgDetail.Size = New System.Drawing.Size(431, 288)
        Me.dgDetail.TabIndex = 7
        '
        'ColBudgetCode
        '
        Me.ColBudgetCode.DataPropertyName = "BudgetCode"
        Me.ColBudgetCode.HeaderText = "Budget"
        Me.ColBudgetCode.Name = "ColBudgetCode"
        Me.ColBudgetCode.ReadOnly = True
        '
        'ColBudgetDesc
        '
        Me.ColBudgetDesc.DataPropertyName = "BudgetDesc"
        Me.ColBudgetDesc.HeaderText = "Description"
        Me.ColBudgetDesc.Name = "ColBudgetDesc"
        Me.ColBudgetDesc.ReadOnly = True
        Me.ColBudgetDesc.Width = 250
        '
        'ColActive
        '
        Me.ColActive.DataPropertyName = "Active"
        Me.ColActive.HeaderText = "Active"
        Me.ColActive.Name = "ColActive"
        Me.ColActive.ReadOnly = True
        Me.ColActive.TrueValue = "Active"
        Me.ColActive.Width = 50
        '
        'xpcName
        '
        Me.xpcName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcName.Location = New System.Drawing.Point(0, 0)
        Me.xpcName.Name = "xpcName"
        Me.xpcName.Size = New System.Drawing.Size(434, 30)
        Me.xpcName.TabIndex = 8
        Me.xpcName.Text = "Budget Lookup"
        '
        'frmBudgetLookup
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 372)
        Me.Controls.Add(Me.xpcName)
        Me.Controls.Add(Me.dgDetail)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBudgetLookup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents dgDetail As System.Windows.Forms.DataGridView
    Friend WithEvents xpcName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents ColBudgetCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBudgetDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColActive As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
