<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIssueTypeEntry
    Inherits QuaveLin.frmEntryMaster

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
        Me.txtIssueType = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtIssueTypeDesc = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(106, 92)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtIssueTypeDesc)
        Me.Panel1.Controls.Add(Me.txtIssueType)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Size = New System.Drawing.Size(385, 70)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(12, 92)
        '
        'txtIssueType
        '
        Me.txtIssueType.BackColor = System.Drawing.Color.Pink
        Me.txtIssueType.Location = New System.Drawing.Point(112, 10)
        Me.txtIssueType.MaxLength = 20
        Me.txtIssueType.Name = "txtIssueType"
        Me.txtIssueType.Size = New System.Drawing.Size(100, 21)
        Me.txtIssueType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Issue Type :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIssueTypeDesc
        '
        Me.txtIssueTypeDesc.BackColor = System.Drawing.Color.Pink
        Me.txtIssueTypeDesc.Location = New System.Drawing.Point(112, 37)
        Me.txtIssueTypeDesc.MaxLength = 100
        Me.txtIssueTypeDesc.Name = "txtIssueTypeDesc"
        Me.txtIssueTypeDesc.Size = New System.Drawing.Size(256, 21)
        Me.txtIssueTypeDesc.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Description :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmIssueTypeEntry
        '
        Me.ClientSize = New System.Drawing.Size(407, 136)
        Me.Name = "frmIssueTypeEntry"
        Me.Text = "Issue Type"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtIssueType As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIssueTypeDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
