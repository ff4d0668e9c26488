<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupVan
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.VanGrid = New System.Windows.Forms.DataGridView
        Me.ColVanNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVanDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVolume = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        CType(Me.VanGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(307, 329)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOK.Location = New System.Drawing.Point(226, 329)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 30)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Text = "OK"
        '
        'VanGrid
        '
        Me.VanGrid.AllowUserToAddRows = False
        Me.VanGrid.AllowUserToDeleteRows = False
        Me.VanGrid.AllowUserToResizeRows = False
        Me.VanGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VanGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColVanNo, Me.ColVanDesc, Me.ColVolume})
        Me.VanGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.VanGrid.Location = New System.Drawing.Point(2, 36)
        Me.VanGrid.MultiSelect = False
        Me.VanGrid.Name = "VanGrid"
        Me.VanGrid.ReadOnly = True
        Me.VanGrid.RowHeadersVisible = False
        Me.VanGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.VanGrid.ShowEditingIcon = False
        Me.VanGrid.Size = New System.Drawing.Size(390, 287)
        Me.VanGrid.TabIndex = 14
        '
        'ColVanNo
        '
        Me.ColVanNo.DataPropertyName = "VanNo"
        Me.ColVanNo.HeaderText = "Van Code"
        Me.ColVanNo.Name = "ColVanNo"
        Me.ColVanNo.ReadOnly = True
        Me.ColVanNo.Width = 80
        '
        'ColVanDesc
        '
        Me.ColVanDesc.DataPropertyName = "VanDesc"
        Me.ColVanDesc.HeaderText = "Description"
        Me.ColVanDesc.Name = "ColVanDesc"
        Me.ColVanDesc.ReadOnly = True
        Me.ColVanDesc.Width = 200
        '
        'ColVolume
        '
        Me.ColVolume.DataPropertyName = "Volume"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "###0.0000"
        Me.ColVolume.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColVolume.HeaderText = "Volume"
        Me.ColVolume.Name = "ColVolume"
        Me.ColVolume.ReadOnly = True
        Me.ColVolume.Width = 80
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(394, 30)
        Me.XpCaption1.TabIndex = 64
        Me.XpCaption1.Text = "Lookup"
        '
        'frmLookupVan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 371)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.VanGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupVan"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.VanGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents VanGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ColVanNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVanDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVolume As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
End Class
