<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupDoc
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
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.dgDocument = New System.Windows.Forms.DataGridView()
        Me.ColDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRefer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCustName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rdoPreCN = New System.Windows.Forms.RadioButton()
        Me.rdoInvoice = New System.Windows.Forms.RadioButton()
        Me.ColDocDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'xpcFormName
        '
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(644, 30)
        Me.xpcFormName.TabIndex = 1
        Me.xpcFormName.Text = "  Lookup - Reference Document"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 341)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Search :"
        '
        'rdoPreCN
        '
        Me.rdoPreCN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdoPreCN.AutoSize = True
        Me.rdoPreCN.Checked = True
        Me.rdoPreCN.Location = New System.Drawing.Point(272, 339)
        Me.rdoPreCN.Name = "rdoPreCN"
        Me.rdoPreCN.Size = New System.Drawing.Size(70, 17)
        Me.rdoPreCN.TabIndex = 11
        Me.rdoPreCN.TabStop = True
        Me.rdoPreCN.Text = "Return"
        Me.rdoPreCN.Visible = False
        '
        'rdoInvoice
        '
        Me.rdoInvoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdoInvoice.AutoSize = True
        Me.rdoInvoice.Location = New System.Drawing.Point(350, 339)
        Me.rdoInvoice.Name = "rdoInvoice"
        Me.rdoInvoice.Size = New System.Drawing.Size(70, 17)
        Me.rdoInvoice.TabIndex = 12
        Me.rdoInvoice.Text = "Invoice"
        Me.rdoInvoice.Visible = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(60, 338)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(200, 21)
        Me.txtSearch.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(552, 334)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Location = New System.Drawing.Point(466, 334)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(80, 30)
        Me.btnSelect.TabIndex = 7
        Me.btnSelect.Text = "Select"
        '
        'dgDocument
        '
        Me.dgDocument.AllowUserToAddRows = False
        Me.dgDocument.AllowUserToDeleteRows = False
        Me.dgDocument.AllowUserToResizeRows = False
        Me.dgDocument.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDocument.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColDocNo, Me.ColDocDate, Me.ColSalesNo, Me.ColRefer, Me.ColCustName})
        Me.dgDocument.Location = New System.Drawing.Point(2, 36)
        Me.dgDocument.Name = "dgDocument"
        Me.dgDocument.ReadOnly = True
        Me.dgDocument.RowHeadersVisible = False
        Me.dgDocument.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDocument.ShowCellErrors = False
        Me.dgDocument.ShowCellToolTips = False
        Me.dgDocument.ShowEditingIcon = False
        Me.dgDocument.ShowRowErrors = False
        Me.dgDocument.Size = New System.Drawing.Size(640, 292)
        Me.dgDocument.TabIndex = 9
        '
        'ColDocNo
        '
        Me.ColDocNo.DataPropertyName = "ReqNo"
        Me.ColDocNo.HeaderText = "Document No."
        Me.ColDocNo.Name = "ColDocNo"
        Me.ColDocNo.ReadOnly = True
        Me.ColDocNo.Width = 80
        '
        'ColRefer
        '
        Me.ColRefer.DataPropertyName = "VanNo"
        Me.ColRefer.HeaderText = "Van"
        Me.ColRefer.Name = "ColRefer"
        Me.ColRefer.ReadOnly = True
        Me.ColRefer.Width = 80
        '
        'ColCustName
        '
        Me.ColCustName.DataPropertyName = "custname"
        Me.ColCustName.HeaderText = "Customer"
        Me.ColCustName.Name = "ColCustName"
        Me.ColCustName.ReadOnly = True
        Me.ColCustName.Width = 200
        '
        'ColDocDate
        '
        Me.ColDocDate.DataPropertyName = "DateDisplay"
        Me.ColDocDate.HeaderText = "Date"
        Me.ColDocDate.Name = "ColDocDate"
        Me.ColDocDate.ReadOnly = True
        Me.ColDocDate.Width = 90
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Sales No."
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        Me.ColSalesNo.Width = 90
        '
        'frmLookupDoc
        '
        Me.AcceptButton = Me.btnSelect
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(644, 376)
        Me.Controls.Add(Me.dgDocument)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.rdoPreCN)
        Me.Controls.Add(Me.rdoInvoice)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupDoc"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents dgDocument As System.Windows.Forms.DataGridView
    Friend WithEvents ColDocNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColRefer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rdoPreCN As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInvoice As System.Windows.Forms.RadioButton
    Friend WithEvents ColDocDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
