<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCooperate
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.gbDatabase = New System.Windows.Forms.GroupBox
        Me.clbDatabase = New System.Windows.Forms.CheckedListBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pgbWorking = New System.Windows.Forms.ProgressBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblLastUpdate = New System.Windows.Forms.Label
        Me.lblWorking = New System.Windows.Forms.Label
        Me.gbDatabase.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(394, 30)
        Me.XpCaption1.TabIndex = 68
        Me.XpCaption1.Text = " Cooperate Update"
        '
        'gbDatabase
        '
        Me.gbDatabase.Controls.Add(Me.clbDatabase)
        Me.gbDatabase.Location = New System.Drawing.Point(12, 36)
        Me.gbDatabase.Name = "gbDatabase"
        Me.gbDatabase.Size = New System.Drawing.Size(200, 200)
        Me.gbDatabase.TabIndex = 70
        Me.gbDatabase.TabStop = False
        Me.gbDatabase.Text = "Database"
        '
        'clbDatabase
        '
        Me.clbDatabase.FormattingEnabled = True
        Me.clbDatabase.Items.AddRange(New Object() {"JALNOREX", "LANRERO2", "LANRERO3"})
        Me.clbDatabase.Location = New System.Drawing.Point(7, 20)
        Me.clbDatabase.Name = "clbDatabase"
        Me.clbDatabase.Size = New System.Drawing.Size(187, 164)
        Me.clbDatabase.TabIndex = 1
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdate.Location = New System.Drawing.Point(201, 279)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(100, 30)
        Me.btnUpdate.TabIndex = 71
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(307, 279)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 72
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pgbWorking
        '
        Me.pgbWorking.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pgbWorking.Location = New System.Drawing.Point(12, 289)
        Me.pgbWorking.Name = "pgbWorking"
        Me.pgbWorking.Size = New System.Drawing.Size(183, 20)
        Me.pgbWorking.TabIndex = 73
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(218, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 74
        Me.Label1.Text = "Last updated on :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLastUpdate
        '
        Me.lblLastUpdate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastUpdate.ForeColor = System.Drawing.Color.Red
        Me.lblLastUpdate.Location = New System.Drawing.Point(218, 56)
        Me.lblLastUpdate.Name = "lblLastUpdate"
        Me.lblLastUpdate.Size = New System.Drawing.Size(164, 20)
        Me.lblLastUpdate.TabIndex = 75
        Me.lblLastUpdate.Text = "Last updated on :"
        Me.lblLastUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWorking
        '
        Me.lblWorking.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblWorking.Location = New System.Drawing.Point(12, 266)
        Me.lblWorking.Name = "lblWorking"
        Me.lblWorking.Size = New System.Drawing.Size(183, 20)
        Me.lblWorking.TabIndex = 76
        Me.lblWorking.Text = "lblWorking"
        Me.lblWorking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmCooperate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 321)
        Me.Controls.Add(Me.lblWorking)
        Me.Controls.Add(Me.lblLastUpdate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pgbWorking)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.gbDatabase)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCooperate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gbDatabase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents clbDatabase As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pgbWorking As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLastUpdate As System.Windows.Forms.Label
    Friend WithEvents lblWorking As System.Windows.Forms.Label
End Class
