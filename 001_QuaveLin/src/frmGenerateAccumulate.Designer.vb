<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerateAccumulate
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
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption
        Me.lblPleaseWait = New System.Windows.Forms.Label
        Me.pgbProcess = New System.Windows.Forms.ProgressBar
        Me.btnGenerate = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.lsvInfo = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.lblWorking = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'xpcFormName
        '
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(494, 30)
        Me.xpcFormName.TabIndex = 2
        Me.xpcFormName.Text = "  Generate Accumulate"
        '
        'lblPleaseWait
        '
        Me.lblPleaseWait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPleaseWait.BackColor = System.Drawing.SystemColors.Control
        Me.lblPleaseWait.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblPleaseWait.ForeColor = System.Drawing.Color.Red
        Me.lblPleaseWait.Location = New System.Drawing.Point(12, 33)
        Me.lblPleaseWait.Name = "lblPleaseWait"
        Me.lblPleaseWait.Size = New System.Drawing.Size(470, 20)
        Me.lblPleaseWait.TabIndex = 8
        Me.lblPleaseWait.Text = "Please wait..."
        Me.lblPleaseWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgbProcess
        '
        Me.pgbProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbProcess.Location = New System.Drawing.Point(12, 56)
        Me.pgbProcess.Name = "pgbProcess"
        Me.pgbProcess.Size = New System.Drawing.Size(470, 20)
        Me.pgbProcess.TabIndex = 7
        '
        'btnGenerate
        '
        Me.btnGenerate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGenerate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnGenerate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGenerate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnGenerate.Location = New System.Drawing.Point(12, 252)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(100, 30)
        Me.btnGenerate.TabIndex = 9
        Me.btnGenerate.Text = "Generate"
        Me.btnGenerate.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Location = New System.Drawing.Point(407, 252)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 30)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lsvInfo
        '
        Me.lsvInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvInfo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lsvInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lsvInfo.FullRowSelect = True
        Me.lsvInfo.GridLines = True
        Me.lsvInfo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvInfo.Location = New System.Drawing.Point(12, 102)
        Me.lsvInfo.MultiSelect = False
        Me.lsvInfo.Name = "lsvInfo"
        Me.lsvInfo.Size = New System.Drawing.Size(470, 144)
        Me.lsvInfo.TabIndex = 12
        Me.lsvInfo.UseCompatibleStateImageBehavior = False
        Me.lsvInfo.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Process"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Total"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Error"
        Me.ColumnHeader3.Width = 400
        '
        'lblWorking
        '
        Me.lblWorking.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWorking.ForeColor = System.Drawing.Color.Red
        Me.lblWorking.Location = New System.Drawing.Point(12, 79)
        Me.lblWorking.Name = "lblWorking"
        Me.lblWorking.Size = New System.Drawing.Size(470, 20)
        Me.lblWorking.TabIndex = 13
        Me.lblWorking.Text = "lblWorking"
        Me.lblWorking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmGenerateAccumulate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblWorking)
        Me.Controls.Add(Me.lsvInfo)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.lblPleaseWait)
        Me.Controls.Add(Me.pgbProcess)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGenerateAccumulate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents lblPleaseWait As System.Windows.Forms.Label
    Friend WithEvents pgbProcess As System.Windows.Forms.ProgressBar
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lsvInfo As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblWorking As System.Windows.Forms.Label
End Class
