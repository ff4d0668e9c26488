<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainCountStock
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lvwCountStockMaintain As System.Windows.Forms.ListView
    Friend WithEvents ColAllowCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColVanNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColVanDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColSalesNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColRouteNo As System.Windows.Forms.ColumnHeader
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lvwCountStockMaintain = New System.Windows.Forms.ListView
        Me.ColAllowCount = New System.Windows.Forms.ColumnHeader
        Me.ColVanNo = New System.Windows.Forms.ColumnHeader
        Me.ColVanDesc = New System.Windows.Forms.ColumnHeader
        Me.ColSalesNo = New System.Windows.Forms.ColumnHeader
        Me.ColRouteNo = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(8, 417)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 32)
        Me.btnSave.TabIndex = 1
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(104, 417)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lvwCountStockMaintain
        '
        Me.lvwCountStockMaintain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwCountStockMaintain.CheckBoxes = True
        Me.lvwCountStockMaintain.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColAllowCount, Me.ColVanNo, Me.ColVanDesc, Me.ColSalesNo, Me.ColRouteNo})
        Me.lvwCountStockMaintain.FullRowSelect = True
        Me.lvwCountStockMaintain.GridLines = True
        Me.lvwCountStockMaintain.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwCountStockMaintain.HideSelection = False
        Me.lvwCountStockMaintain.Location = New System.Drawing.Point(10, 10)
        Me.lvwCountStockMaintain.Name = "lvwCountStockMaintain"
        Me.lvwCountStockMaintain.Size = New System.Drawing.Size(518, 395)
        Me.lvwCountStockMaintain.TabIndex = 3
        Me.lvwCountStockMaintain.UseCompatibleStateImageBehavior = False
        Me.lvwCountStockMaintain.View = System.Windows.Forms.View.Details
        '
        'ColAllowCount
        '
        Me.ColAllowCount.Text = "Count Stock"
        Me.ColAllowCount.Width = 80
        '
        'ColVanNo
        '
        Me.ColVanNo.Text = "Van Code"
        Me.ColVanNo.Width = 70
        '
        'ColVanDesc
        '
        Me.ColVanDesc.Text = "Van Description"
        Me.ColVanDesc.Width = 200
        '
        'ColSalesNo
        '
        Me.ColSalesNo.Text = "Sales No."
        Me.ColSalesNo.Width = 70
        '
        'ColRouteNo
        '
        Me.ColRouteNo.Text = "Route No."
        Me.ColRouteNo.Width = 70
        '
        'frmMaintainCountStock
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(538, 457)
        Me.Controls.Add(Me.lvwCountStockMaintain)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaintainCountStock"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maintain Count Stock"
        Me.ResumeLayout(False)

    End Sub

End Class
