<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgressDialog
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
        Me.pnlLoad = New System.Windows.Forms.Panel
        Me.pgbLoad = New System.Windows.Forms.ProgressBar
        Me.lblPleasewait = New System.Windows.Forms.Label
        Me.pnlLoad.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLoad
        '
        Me.pnlLoad.BackColor = System.Drawing.Color.Transparent
        Me.pnlLoad.Controls.Add(Me.pgbLoad)
        Me.pnlLoad.Location = New System.Drawing.Point(12, 17)
        Me.pnlLoad.Name = "pnlLoad"
        Me.pnlLoad.Size = New System.Drawing.Size(320, 30)
        Me.pnlLoad.TabIndex = 70
        '
        'pgbLoad
        '
        Me.pgbLoad.Location = New System.Drawing.Point(3, 3)
        Me.pgbLoad.Name = "pgbLoad"
        Me.pgbLoad.Size = New System.Drawing.Size(314, 23)
        Me.pgbLoad.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pgbLoad.TabIndex = 0
        '
        'lblPleasewait
        '
        Me.lblPleasewait.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblPleasewait.ForeColor = System.Drawing.Color.Red
        Me.lblPleasewait.Location = New System.Drawing.Point(15, 50)
        Me.lblPleasewait.Name = "lblPleasewait"
        Me.lblPleasewait.Size = New System.Drawing.Size(314, 23)
        Me.lblPleasewait.TabIndex = 71
        Me.lblPleasewait.Text = "Please wait"
        '
        'frmProgressDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 94)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblPleasewait)
        Me.Controls.Add(Me.pnlLoad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProgressDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlLoad.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLoad As System.Windows.Forms.Panel
    Friend WithEvents pgbLoad As System.Windows.Forms.ProgressBar
    Friend WithEvents lblPleasewait As System.Windows.Forms.Label
End Class
