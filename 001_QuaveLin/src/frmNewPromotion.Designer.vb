<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewPromotion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioBlankProm As System.Windows.Forms.RadioButton
    Friend WithEvents RadioTemplate As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents PromGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPromNo As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewPromotion))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPromNo = New System.Windows.Forms.TextBox
        Me.PromGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.RadioTemplate = New System.Windows.Forms.RadioButton
        Me.RadioBlankProm = New System.Windows.Forms.RadioButton
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        CType(Me.PromGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtPromNo)
        Me.Panel1.Controls.Add(Me.PromGrid)
        Me.Panel1.Controls.Add(Me.RadioTemplate)
        Me.Panel1.Controls.Add(Me.RadioBlankProm)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(539, 359)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 321)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Promotion No. :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPromNo
        '
        Me.txtPromNo.BackColor = System.Drawing.Color.Pink
        Me.txtPromNo.Location = New System.Drawing.Point(106, 318)
        Me.txtPromNo.MaxLength = 10
        Me.txtPromNo.Name = "txtPromNo"
        Me.txtPromNo.Size = New System.Drawing.Size(80, 21)
        Me.txtPromNo.TabIndex = 4
        Me.txtPromNo.Text = "txtPromNo"
        '
        'PromGrid
        '
        Me.PromGrid.AllowEditing = False
        Me.PromGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.PromGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PromGrid.BackColor = System.Drawing.SystemColors.Window
        Me.PromGrid.ColumnInfo = resources.GetString("PromGrid.ColumnInfo")
        Me.PromGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.PromGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PromGrid.Location = New System.Drawing.Point(3, 72)
        Me.PromGrid.Name = "PromGrid"
        Me.PromGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.PromGrid.Size = New System.Drawing.Size(533, 240)
        Me.PromGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("PromGrid.Styles"))
        Me.PromGrid.TabIndex = 2
        '
        'RadioTemplate
        '
        Me.RadioTemplate.Location = New System.Drawing.Point(20, 46)
        Me.RadioTemplate.Name = "RadioTemplate"
        Me.RadioTemplate.Size = New System.Drawing.Size(168, 20)
        Me.RadioTemplate.TabIndex = 1
        Me.RadioTemplate.Text = "Copy Existing Promotion"
        '
        'RadioBlankProm
        '
        Me.RadioBlankProm.Checked = True
        Me.RadioBlankProm.Location = New System.Drawing.Point(20, 20)
        Me.RadioBlankProm.Name = "RadioBlankProm"
        Me.RadioBlankProm.Size = New System.Drawing.Size(136, 20)
        Me.RadioBlankProm.TabIndex = 0
        Me.RadioBlankProm.TabStop = True
        Me.RadioBlankProm.Text = "Blank Promotion"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOk.Location = New System.Drawing.Point(12, 377)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 32)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(118, 377)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 32)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'frmNewPromotion
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(563, 421)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewPromotion"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create New Promotion"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PromGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
