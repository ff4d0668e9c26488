<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupDiscount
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.dgLookup = New System.Windows.Forms.DataGridView()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.tlpOption = New System.Windows.Forms.TableLayoutPanel()
        Me.rdoSet = New System.Windows.Forms.RadioButton()
        Me.rdoNotApproved = New System.Windows.Forms.RadioButton()
        Me.rdoAll = New System.Windows.Forms.RadioButton()
        Me.rdoNotSet = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpOption.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(436, 453)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'dgLookup
        '
        Me.dgLookup.AllowUserToAddRows = False
        Me.dgLookup.AllowUserToDeleteRows = False
        Me.dgLookup.AllowUserToResizeRows = False
        Me.dgLookup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLookup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgLookup.Location = New System.Drawing.Point(0, 29)
        Me.dgLookup.Name = "dgLookup"
        Me.dgLookup.ReadOnly = True
        Me.dgLookup.RowHeadersVisible = False
        Me.dgLookup.RowHeadersWidth = 25
        Me.dgLookup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLookup.ShowEditingIcon = False
        Me.dgLookup.Size = New System.Drawing.Size(594, 388)
        Me.dgLookup.TabIndex = 1
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(594, 30)
        Me.XpCaption1.TabIndex = 5
        Me.XpCaption1.Text = "Look up - Shop Type Discount"
        '
        'tlpOption
        '
        Me.tlpOption.ColumnCount = 4
        Me.tlpOption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOption.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOption.Controls.Add(Me.rdoSet, 0, 0)
        Me.tlpOption.Controls.Add(Me.rdoNotApproved, 0, 0)
        Me.tlpOption.Controls.Add(Me.rdoAll, 0, 0)
        Me.tlpOption.Controls.Add(Me.rdoNotSet, 0, 0)
        Me.tlpOption.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpOption.Location = New System.Drawing.Point(0, 0)
        Me.tlpOption.Name = "tlpOption"
        Me.tlpOption.RowCount = 1
        Me.tlpOption.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOption.Size = New System.Drawing.Size(594, 29)
        Me.tlpOption.TabIndex = 6
        '
        'rdoSet
        '
        Me.rdoSet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSet.Location = New System.Drawing.Point(299, 3)
        Me.rdoSet.Name = "rdoSet"
        Me.rdoSet.Size = New System.Drawing.Size(92, 23)
        Me.rdoSet.TabIndex = 11
        Me.rdoSet.Text = "Set Only"
        '
        'rdoNotApproved
        '
        Me.rdoNotApproved.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNotApproved.Location = New System.Drawing.Point(447, 3)
        Me.rdoNotApproved.Name = "rdoNotApproved"
        Me.rdoNotApproved.Size = New System.Drawing.Size(94, 23)
        Me.rdoNotApproved.TabIndex = 10
        Me.rdoNotApproved.Text = "Not Approved"
        '
        'rdoAll
        '
        Me.rdoAll.Checked = True
        Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAll.Location = New System.Drawing.Point(3, 3)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(71, 23)
        Me.rdoAll.TabIndex = 9
        Me.rdoAll.TabStop = True
        Me.rdoAll.Text = "ALL"
        '
        'rdoNotSet
        '
        Me.rdoNotSet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNotSet.Location = New System.Drawing.Point(151, 3)
        Me.rdoNotSet.Name = "rdoNotSet"
        Me.rdoNotSet.Size = New System.Drawing.Size(92, 23)
        Me.rdoNotSet.TabIndex = 8
        Me.rdoNotSet.Text = "Not Set Only"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgLookup)
        Me.Panel1.Controls.Add(Me.tlpOption)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 417)
        Me.Panel1.TabIndex = 7
        '
        'frmLookupDiscount
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(594, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupDiscount"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgLookup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpOption.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents dgLookup As System.Windows.Forms.DataGridView
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents tlpOption As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rdoSet As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNotApproved As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNotSet As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
