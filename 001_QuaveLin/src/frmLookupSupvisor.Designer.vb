<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupSupvisor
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
        Me.SupvisorGrid = New System.Windows.Forms.DataGridView
        Me.ColSupNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSupName = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.SupvisorGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(93, 361)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 32)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOK.Location = New System.Drawing.Point(12, 361)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 32)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Text = "OK"
        '
        'SupvisorGrid
        '
        Me.SupvisorGrid.AllowUserToAddRows = False
        Me.SupvisorGrid.AllowUserToDeleteRows = False
        Me.SupvisorGrid.AllowUserToResizeRows = False
        Me.SupvisorGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SupvisorGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSupNo, Me.ColSupName})
        Me.SupvisorGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.SupvisorGrid.Location = New System.Drawing.Point(1, 1)
        Me.SupvisorGrid.MultiSelect = False
        Me.SupvisorGrid.Name = "SupvisorGrid"
        Me.SupvisorGrid.ReadOnly = True
        Me.SupvisorGrid.RowHeadersVisible = False
        Me.SupvisorGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SupvisorGrid.ShowEditingIcon = False
        Me.SupvisorGrid.Size = New System.Drawing.Size(401, 354)
        Me.SupvisorGrid.TabIndex = 17
        '
        'ColSupNo
        '
        Me.ColSupNo.DataPropertyName = "SupNo"
        Me.ColSupNo.HeaderText = "Supervisor No."
        Me.ColSupNo.Name = "ColSupNo"
        Me.ColSupNo.ReadOnly = True
        Me.ColSupNo.Width = 120
        '
        'ColSupName
        '
        Me.ColSupName.DataPropertyName = "SupName"
        Me.ColSupName.HeaderText = "Supervisor Name"
        Me.ColSupName.Name = "ColSupName"
        Me.ColSupName.ReadOnly = True
        Me.ColSupName.Width = 250
        '
        'frmLookupSupvisor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 405)
        Me.Controls.Add(Me.SupvisorGrid)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmLookupSupvisor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lookup - Supervisor"
        CType(Me.SupvisorGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents SupvisorGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ColSupNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSupName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
