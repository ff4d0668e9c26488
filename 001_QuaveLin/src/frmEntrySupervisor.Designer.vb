<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntrySupervisor
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtSupNo As System.Windows.Forms.TextBox
	Friend WithEvents txtSupName As System.Windows.Forms.TextBox

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
        Me.txtSupNo = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
        Me.txtSupName = New System.Windows.Forms.TextBox
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		Me.btnClose.Location = New System.Drawing.Point(106, 101)
		Me.Panel1.Controls.Add(Me.txtSupName)
		Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtSupNo)
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Size = New System.Drawing.Size(384, 87)
		Me.btnSave.Location = New System.Drawing.Point(12, 101)
		Me.Label1.Location = New System.Drawing.Point(3, 19)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(95, 13)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Supervisor No. :"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtSupNo.BackColor = System.Drawing.Color.Pink
        Me.txtSupNo.Location = New System.Drawing.Point(104, 16)
        Me.txtSupNo.MaxLength = 6
        Me.txtSupNo.Name = "txtSupNo"
        Me.txtSupNo.Size = New System.Drawing.Size(64, 21)
        Me.txtSupNo.TabIndex = 1
        Me.txtSupNo.Text = "txtSupNo"
		Me.Label2.Location = New System.Drawing.Point(3, 46)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(95, 13)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Supervisor Name :"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtSupName.BackColor = System.Drawing.Color.Pink
        Me.txtSupName.Location = New System.Drawing.Point(104, 43)
        Me.txtSupName.MaxLength = 50
        Me.txtSupName.Name = "txtSupName"
        Me.txtSupName.Size = New System.Drawing.Size(264, 21)
        Me.txtSupName.TabIndex = 3
        Me.txtSupName.Text = "txtSupName"
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
		Me.ClientSize = New System.Drawing.Size(402, 145)
		Me.Name = "frmEntrySupervisor"
		Me.Text = "Supervisor"
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.ResumeLayout(False)

End Sub
#End Region 
End Class
