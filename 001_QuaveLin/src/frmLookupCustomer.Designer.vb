<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupCustomer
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.CustomerGrid = New System.Windows.Forms.DataGridView
        Me.rdoBtnSet = New System.Windows.Forms.RadioButton
        Me.rdoBtnNotSet = New System.Windows.Forms.RadioButton
        Me.rdoBtnAll = New System.Windows.Forms.RadioButton
        Me.pnlSet = New System.Windows.Forms.Panel
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.xpcTotalRecord = New SteepValley.Windows.Forms.XPCaption
        Me.ColCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCustName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAddress = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDiscSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPriceListNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.CustomerGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSet.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(357, 402)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOK.Location = New System.Drawing.Point(251, 402)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 30)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "Select"
        '
        'CustomerGrid
        '
        Me.CustomerGrid.AllowUserToAddRows = False
        Me.CustomerGrid.AllowUserToDeleteRows = False
        Me.CustomerGrid.AllowUserToResizeRows = False
        Me.CustomerGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CustomerGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CustomerGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCustNo, Me.ColCustName, Me.ColAddress, Me.ColDiscSeq, Me.ColPriceListNo})
        Me.CustomerGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.CustomerGrid.Location = New System.Drawing.Point(2, 92)
        Me.CustomerGrid.MultiSelect = False
        Me.CustomerGrid.Name = "CustomerGrid"
        Me.CustomerGrid.ReadOnly = True
        Me.CustomerGrid.RowHeadersVisible = False
        Me.CustomerGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.CustomerGrid.ShowEditingIcon = False
        Me.CustomerGrid.Size = New System.Drawing.Size(440, 304)
        Me.CustomerGrid.TabIndex = 11
        '
        'rdoBtnSet
        '
        Me.rdoBtnSet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBtnSet.Location = New System.Drawing.Point(318, 3)
        Me.rdoBtnSet.Name = "rdoBtnSet"
        Me.rdoBtnSet.Size = New System.Drawing.Size(64, 24)
        Me.rdoBtnSet.TabIndex = 16
        Me.rdoBtnSet.Text = "Set Only"
        '
        'rdoBtnNotSet
        '
        Me.rdoBtnNotSet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBtnNotSet.Location = New System.Drawing.Point(152, 3)
        Me.rdoBtnNotSet.Name = "rdoBtnNotSet"
        Me.rdoBtnNotSet.Size = New System.Drawing.Size(88, 24)
        Me.rdoBtnNotSet.TabIndex = 15
        Me.rdoBtnNotSet.Text = "Not Set Only"
        '
        'rdoBtnAll
        '
        Me.rdoBtnAll.Checked = True
        Me.rdoBtnAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBtnAll.Location = New System.Drawing.Point(12, 3)
        Me.rdoBtnAll.Name = "rdoBtnAll"
        Me.rdoBtnAll.Size = New System.Drawing.Size(40, 24)
        Me.rdoBtnAll.TabIndex = 14
        Me.rdoBtnAll.TabStop = True
        Me.rdoBtnAll.Text = "ALL"
        '
        'pnlSet
        '
        Me.pnlSet.Controls.Add(Me.rdoBtnSet)
        Me.pnlSet.Controls.Add(Me.rdoBtnAll)
        Me.pnlSet.Controls.Add(Me.rdoBtnNotSet)
        Me.pnlSet.Location = New System.Drawing.Point(0, 30)
        Me.pnlSet.Name = "pnlSet"
        Me.pnlSet.Size = New System.Drawing.Size(447, 31)
        Me.pnlSet.TabIndex = 17
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(444, 30)
        Me.XpCaption1.TabIndex = 18
        Me.XpCaption1.Text = "Lookup - Customer"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(104, 65)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(300, 21)
        Me.txtSearch.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(-1, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 20)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Search :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'xpcTotalRecord
        '
        Me.xpcTotalRecord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcTotalRecord.InactiveGradientHighColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveGradientLowColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveTextColor = System.Drawing.Color.Red
        Me.xpcTotalRecord.Location = New System.Drawing.Point(12, 402)
        Me.xpcTotalRecord.Name = "xpcTotalRecord"
        Me.xpcTotalRecord.Size = New System.Drawing.Size(188, 20)
        Me.xpcTotalRecord.TabIndex = 33
        Me.xpcTotalRecord.Text = "Total    0  Record"
        '
        'ColCustNo
        '
        Me.ColCustNo.DataPropertyName = "CustNo"
        Me.ColCustNo.HeaderText = "Customer Code"
        Me.ColCustNo.Name = "ColCustNo"
        Me.ColCustNo.ReadOnly = True
        Me.ColCustNo.Width = 120
        '
        'ColCustName
        '
        Me.ColCustName.DataPropertyName = "CustName"
        Me.ColCustName.HeaderText = "Customer Name"
        Me.ColCustName.Name = "ColCustName"
        Me.ColCustName.ReadOnly = True
        Me.ColCustName.Width = 300
        '
        'ColAddress
        '
        Me.ColAddress.DataPropertyName = "Addr1"
        Me.ColAddress.HeaderText = "Address"
        Me.ColAddress.Name = "ColAddress"
        Me.ColAddress.ReadOnly = True
        Me.ColAddress.Visible = False
        Me.ColAddress.Width = 150
        '
        'ColDiscSeq
        '
        Me.ColDiscSeq.DataPropertyName = "DiscSeq"
        Me.ColDiscSeq.HeaderText = "DiscSeq"
        Me.ColDiscSeq.Name = "ColDiscSeq"
        Me.ColDiscSeq.ReadOnly = True
        Me.ColDiscSeq.Visible = False
        '
        'ColPriceListNo
        '
        Me.ColPriceListNo.DataPropertyName = "PriceListNo"
        Me.ColPriceListNo.HeaderText = "PriceListNo"
        Me.ColPriceListNo.Name = "ColPriceListNo"
        Me.ColPriceListNo.ReadOnly = True
        Me.ColPriceListNo.Visible = False
        '
        'frmLookupCustomer
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(444, 444)
        Me.ControlBox = False
        Me.Controls.Add(Me.xpcTotalRecord)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.CustomerGrid)
        Me.Controls.Add(Me.pnlSet)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupCustomer"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.CustomerGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSet.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents CustomerGrid As System.Windows.Forms.DataGridView
    Friend WithEvents rdoBtnSet As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBtnNotSet As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBtnAll As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSet As System.Windows.Forms.Panel
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents xpcTotalRecord As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents ColCustNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDiscSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPriceListNo As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
