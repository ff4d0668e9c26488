<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryPositionLevel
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
        Me.txtPositionCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPositionName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPositionLevel = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(106, 119)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtPositionLevel)
        Me.Panel1.Controls.Add(Me.txtPositionName)
        Me.Panel1.Controls.Add(Me.txtPositionCode)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Size = New System.Drawing.Size(385, 97)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(12, 119)
        '
        'txtPositionCode
        '
        Me.txtPositionCode.BackColor = System.Drawing.Color.Pink
        Me.txtPositionCode.Location = New System.Drawing.Point(112, 10)
        Me.txtPositionCode.MaxLength = 20
        Me.txtPositionCode.Name = "txtPositionCode"
        Me.txtPositionCode.Size = New System.Drawing.Size(100, 21)
        Me.txtPositionCode.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Position Code :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPositionName
        '
        Me.txtPositionName.BackColor = System.Drawing.Color.Pink
        Me.txtPositionName.Location = New System.Drawing.Point(112, 37)
        Me.txtPositionName.MaxLength = 100
        Me.txtPositionName.Name = "txtPositionName"
        Me.txtPositionName.Size = New System.Drawing.Size(256, 21)
        Me.txtPositionName.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Position Name :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPositionLevel
        '
        Me.txtPositionLevel.BackColor = System.Drawing.Color.Pink
        Me.txtPositionLevel.Location = New System.Drawing.Point(112, 64)
        Me.txtPositionLevel.MaxLength = 3
        Me.txtPositionLevel.Name = "txtPositionLevel"
        Me.txtPositionLevel.Size = New System.Drawing.Size(100, 21)
        Me.txtPositionLevel.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Level :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmEntryPositionLevel
        '
        Me.ClientSize = New System.Drawing.Size(407, 163)
        Me.Name = "frmEntryPositionLevel"
        Me.Text = "Position"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtPositionCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPositionName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPositionLevel As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
