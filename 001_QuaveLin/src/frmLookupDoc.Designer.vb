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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlCN = New System.Windows.Forms.Panel
        Me.rdoRequest = New System.Windows.Forms.RadioButton
        Me.rdoInvoice = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFilter = New System.Windows.Forms.TextBox
        Me.dgLookup = New System.Windows.Forms.DataGridView
        Me.ColDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDocDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVanNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCustName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.pnlCN.SuspendLayout()
        CType(Me.dgLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlCN
        '
        Me.pnlCN.Controls.Add(Me.rdoRequest)
        Me.pnlCN.Controls.Add(Me.rdoInvoice)
        Me.pnlCN.Location = New System.Drawing.Point(12, 8)
        Me.pnlCN.Name = "pnlCN"
        Me.pnlCN.Size = New System.Drawing.Size(470, 24)
        Me.pnlCN.TabIndex = 0
        '
        'rdoRequest
        '
        Me.rdoRequest.AutoSize = True
        Me.rdoRequest.Checked = True
        Me.rdoRequest.Location = New System.Drawing.Point(3, 3)
        Me.rdoRequest.Name = "rdoRequest"
        Me.rdoRequest.Size = New System.Drawing.Size(110, 17)
        Me.rdoRequest.TabIndex = 0
        Me.rdoRequest.TabStop = True
        Me.rdoRequest.Text = "Return Request"
        '
        'rdoInvoice
        '
        Me.rdoInvoice.AutoSize = True
        Me.rdoInvoice.Location = New System.Drawing.Point(160, 3)
        Me.rdoInvoice.Name = "rdoInvoice"
        Me.rdoInvoice.Size = New System.Drawing.Size(70, 17)
        Me.rdoInvoice.TabIndex = 1
        Me.rdoInvoice.Text = "Invoice"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 18)
        Me.Label1.Text = "Search"
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(78, 38)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(200, 21)
        Me.txtFilter.TabIndex = 1
        '
        'dgLookup
        '
        Me.dgLookup.AllowUserToAddRows = False
        Me.dgLookup.AllowUserToDeleteRows = False
        Me.dgLookup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLookup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColDocNo, Me.ColDocDate, Me.ColSalesNo, Me.ColVanNo, Me.ColCustName})
        Me.dgLookup.Location = New System.Drawing.Point(12, 66)
        Me.dgLookup.MultiSelect = False
        Me.dgLookup.Name = "dgLookup"
        Me.dgLookup.ReadOnly = True
        Me.dgLookup.RowHeadersWidth = 24
        Me.dgLookup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLookup.Size = New System.Drawing.Size(570, 280)
        Me.dgLookup.TabIndex = 2
        '
        'ColDocNo
        '
        Me.ColDocNo.DataPropertyName = "ReqNo"
        Me.ColDocNo.HeaderText = "Document No."
        Me.ColDocNo.Name = "ColDocNo"
        Me.ColDocNo.Width = 130
        '
        'ColDocDate
        '
        Me.ColDocDate.DataPropertyName = "DateDisplay"
        Me.ColDocDate.HeaderText = "Date"
        Me.ColDocDate.Name = "ColDocDate"
        Me.ColDocDate.Width = 90
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.Width = 80
        '
        'ColVanNo
        '
        Me.ColVanNo.DataPropertyName = "VanNo"
        Me.ColVanNo.HeaderText = "Van"
        Me.ColVanNo.Name = "ColVanNo"
        Me.ColVanNo.Width = 70
        '
        'ColCustName
        '
        Me.ColCustName.DataPropertyName = "custname"
        Me.ColCustName.HeaderText = "Customer"
        Me.ColCustName.Name = "ColCustName"
        Me.ColCustName.Width = 160
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(426, 354)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "Select"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(507, 354)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmLookupDoc
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(594, 389)
        Me.Controls.Add(Me.pnlCN)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.dgLookup)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupDoc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lookup Document"
        Me.pnlCN.ResumeLayout(False)
        Me.pnlCN.PerformLayout()
        CType(Me.dgLookup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlCN As System.Windows.Forms.Panel
    Friend WithEvents rdoRequest As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInvoice As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents dgLookup As System.Windows.Forms.DataGridView
    Friend WithEvents ColDocNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVanNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
