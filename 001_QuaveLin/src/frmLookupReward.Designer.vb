<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupReward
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
        Me.dgReward = New System.Windows.Forms.DataGridView
        Me.ColRewardNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColRewardName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColApproved = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        CType(Me.dgReward, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgReward
        '
        Me.dgReward.AllowUserToAddRows = False
        Me.dgReward.AllowUserToDeleteRows = False
        Me.dgReward.AllowUserToResizeRows = False
        Me.dgReward.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgReward.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColRewardNo, Me.ColRewardName, Me.ColApproved})
        Me.dgReward.Location = New System.Drawing.Point(0, 36)
        Me.dgReward.MultiSelect = False
        Me.dgReward.Name = "dgReward"
        Me.dgReward.ReadOnly = True
        Me.dgReward.RowHeadersVisible = False
        Me.dgReward.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgReward.Size = New System.Drawing.Size(419, 288)
        Me.dgReward.TabIndex = 0
        '
        'ColRewardNo
        '
        Me.ColRewardNo.DataPropertyName = "RewardNo"
        Me.ColRewardNo.HeaderText = "Reward No."
        Me.ColRewardNo.Name = "ColRewardNo"
        Me.ColRewardNo.ReadOnly = True
        Me.ColRewardNo.Width = 90
        '
        'ColRewardName
        '
        Me.ColRewardName.DataPropertyName = "RewardName"
        Me.ColRewardName.HeaderText = "Description"
        Me.ColRewardName.Name = "ColRewardName"
        Me.ColRewardName.ReadOnly = True
        Me.ColRewardName.Width = 240
        '
        'ColApproved
        '
        Me.ColApproved.DataPropertyName = "Approved"
        Me.ColApproved.HeaderText = "Approved"
        Me.ColApproved.Name = "ColApproved"
        Me.ColApproved.ReadOnly = True
        Me.ColApproved.Width = 70
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(332, 330)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOK.Location = New System.Drawing.Point(252, 330)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 30)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Select"
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(419, 30)
        Me.XpCaption1.TabIndex = 5
        Me.XpCaption1.Text = "Lookup Reward Promotion"
        '
        'frmLookupReward
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(419, 372)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.dgReward)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupReward"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.dgReward, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgReward As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents ColRewardNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRewardName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColApproved As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
