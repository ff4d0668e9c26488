<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryReason
    Inherits QuaveLin.frmEntryMaster

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtReasonCode As System.Windows.Forms.TextBox
    Friend WithEvents txtReasonType As System.Windows.Forms.TextBox
    Friend WithEvents txtReasonDesc As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtReasonCode = New System.Windows.Forms.TextBox
        Me.txtReasonDesc = New System.Windows.Forms.TextBox
        Me.txtReasonType = New System.Windows.Forms.TextBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(106, 118)
        Me.btnClose.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtReasonType)
        Me.Panel1.Controls.Add(Me.txtReasonDesc)
        Me.Panel1.Controls.Add(Me.txtReasonCode)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Size = New System.Drawing.Size(350, 90)
        Me.Panel1.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(12, 118)
        Me.btnSave.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Reason Code :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Description :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtReasonCode
        '
        Me.txtReasonCode.BackColor = System.Drawing.Color.Pink
        Me.txtReasonCode.Location = New System.Drawing.Point(120, 16)
        Me.txtReasonCode.MaxLength = 3
        Me.txtReasonCode.Name = "txtReasonCode"
        Me.txtReasonCode.Size = New System.Drawing.Size(40, 21)
        Me.txtReasonCode.TabIndex = 1
        Me.txtReasonCode.Text = "txtReasonCode"
        '
        'txtReasonDesc
        '
        Me.txtReasonDesc.BackColor = System.Drawing.Color.Pink
        Me.txtReasonDesc.Location = New System.Drawing.Point(120, 43)
        Me.txtReasonDesc.MaxLength = 40
        Me.txtReasonDesc.Name = "txtReasonDesc"
        Me.txtReasonDesc.Size = New System.Drawing.Size(216, 21)
        Me.txtReasonDesc.TabIndex = 3
        Me.txtReasonDesc.Text = "txtReasonDesc"
        '
        'txtReasonType
        '
        Me.txtReasonType.Enabled = False
        Me.txtReasonType.Location = New System.Drawing.Point(236, 16)
        Me.txtReasonType.Name = "txtReasonType"
        Me.txtReasonType.ReadOnly = True
        Me.txtReasonType.Size = New System.Drawing.Size(100, 21)
        Me.txtReasonType.TabIndex = 4
        Me.txtReasonType.Visible = False
        '
        'frmEntryReason
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(374, 162)
        Me.Name = "frmEntryReason"
        Me.Text = "Reason"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
