<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupCustomerAddress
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.lblCustName = New System.Windows.Forms.Label()
        Me.dgShippingAddress = New System.Windows.Forms.DataGridView()
        Me.ColBranchNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColBranchName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPhone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.dgShippingAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.LimeGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.Green
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(584, 34)
        Me.XpCaption1.TabIndex = 9
        Me.XpCaption1.Text = "Lookup Shipping Address"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnSelect)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 411)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 50)
        Me.Panel1.TabIndex = 13
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(492, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(386, 8)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(100, 30)
        Me.btnSelect.TabIndex = 7
        Me.btnSelect.Text = "Select"
        '
        'lblCustName
        '
        Me.lblCustName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCustName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustName.ForeColor = System.Drawing.Color.Black
        Me.lblCustName.Location = New System.Drawing.Point(12, 37)
        Me.lblCustName.Name = "lblCustName"
        Me.lblCustName.Size = New System.Drawing.Size(560, 30)
        Me.lblCustName.TabIndex = 73
        Me.lblCustName.Text = "lblCustomer"
        Me.lblCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgShippingAddress
        '
        Me.dgShippingAddress.AllowUserToAddRows = False
        Me.dgShippingAddress.AllowUserToDeleteRows = False
        Me.dgShippingAddress.AllowUserToOrderColumns = True
        Me.dgShippingAddress.AllowUserToResizeRows = False
        Me.dgShippingAddress.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgShippingAddress.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgShippingAddress.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColBranchNo, Me.ColBranchName, Me.ColAddress, Me.ColPhone})
        Me.dgShippingAddress.Location = New System.Drawing.Point(0, 70)
        Me.dgShippingAddress.MultiSelect = False
        Me.dgShippingAddress.Name = "dgShippingAddress"
        Me.dgShippingAddress.ReadOnly = True
        Me.dgShippingAddress.RowHeadersVisible = False
        Me.dgShippingAddress.RowHeadersWidth = 30
        Me.dgShippingAddress.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgShippingAddress.RowTemplate.Height = 20
        Me.dgShippingAddress.RowTemplate.ReadOnly = True
        Me.dgShippingAddress.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgShippingAddress.ShowCellErrors = False
        Me.dgShippingAddress.ShowCellToolTips = False
        Me.dgShippingAddress.ShowEditingIcon = False
        Me.dgShippingAddress.ShowRowErrors = False
        Me.dgShippingAddress.Size = New System.Drawing.Size(584, 335)
        Me.dgShippingAddress.TabIndex = 74
        '
        'ColBranchNo
        '
        Me.ColBranchNo.DataPropertyName = "BranchNo"
        Me.ColBranchNo.HeaderText = "Branch Code"
        Me.ColBranchNo.MinimumWidth = 100
        Me.ColBranchNo.Name = "ColBranchNo"
        Me.ColBranchNo.ReadOnly = True
        '
        'ColBranchName
        '
        Me.ColBranchName.DataPropertyName = "BranchName"
        Me.ColBranchName.HeaderText = "Branch Name"
        Me.ColBranchName.MinimumWidth = 150
        Me.ColBranchName.Name = "ColBranchName"
        Me.ColBranchName.ReadOnly = True
        Me.ColBranchName.Width = 150
        '
        'ColAddress
        '
        Me.ColAddress.DataPropertyName = "Address"
        Me.ColAddress.HeaderText = "Address"
        Me.ColAddress.MinimumWidth = 250
        Me.ColAddress.Name = "ColAddress"
        Me.ColAddress.ReadOnly = True
        Me.ColAddress.Width = 250
        '
        'ColPhone
        '
        Me.ColPhone.DataPropertyName = "Phone"
        Me.ColPhone.HeaderText = "Telephone"
        Me.ColPhone.MinimumWidth = 100
        Me.ColPhone.Name = "ColPhone"
        Me.ColPhone.ReadOnly = True
        '
        'frmLookupCustomerAddress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 461)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgShippingAddress)
        Me.Controls.Add(Me.lblCustName)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupCustomerAddress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lookup "
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgShippingAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents dgShippingAddress As System.Windows.Forms.DataGridView
    Friend WithEvents ColBranchNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBranchName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPhone As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
