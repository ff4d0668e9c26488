<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupGroup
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

    Friend WithEvents LookupGrid As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ColGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColGroupDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.LookupGrid = New System.Windows.Forms.DataGridView
        Me.ColGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColGroupDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.LookupGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(98, 329)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOK.Location = New System.Drawing.Point(12, 329)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 30)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'LookupGrid
        '
        Me.LookupGrid.AllowUserToAddRows = False
        Me.LookupGrid.AllowUserToDeleteRows = False
        Me.LookupGrid.AllowUserToResizeRows = False
        Me.LookupGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookupGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LookupGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColGroupCode, Me.ColGroupDesc})
        Me.LookupGrid.Location = New System.Drawing.Point(12, 12)
        Me.LookupGrid.MultiSelect = False
        Me.LookupGrid.Name = "LookupGrid"
        Me.LookupGrid.ReadOnly = True
        Me.LookupGrid.RowHeadersVisible = False
        Me.LookupGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.LookupGrid.Size = New System.Drawing.Size(380, 311)
        Me.LookupGrid.TabIndex = 6
        '
        'ColGroupCode
        '
        Me.ColGroupCode.DataPropertyName = "GroupCode"
        Me.ColGroupCode.HeaderText = "Group Code"
        Me.ColGroupCode.Name = "ColGroupCode"
        Me.ColGroupCode.ReadOnly = True
        '
        'ColGroupDesc
        '
        Me.ColGroupDesc.DataPropertyName = "GroupDesc"
        Me.ColGroupDesc.HeaderText = "Description"
        Me.ColGroupDesc.Name = "ColGroupDesc"
        Me.ColGroupDesc.ReadOnly = True
        Me.ColGroupDesc.Width = 250
        '
        'frmLookupGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(404, 371)
        Me.Controls.Add(Me.LookupGrid)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupGroup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lookup Product Group For Promotion"
        CType(Me.LookupGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
