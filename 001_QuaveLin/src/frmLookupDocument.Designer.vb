<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupDocument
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
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker()
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgDocument = New System.Windows.Forms.DataGridView()
        Me.CGDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFromVanNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColVanNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDocStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColApproved = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColUpdateStk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(594, 24)
        Me.XpCaption1.TabIndex = 35
        Me.XpCaption1.Text = "Lookup - Document"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.DTPFromDate)
        Me.GroupBox1.Controls.Add(Me.DTPToDate)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(573, 46)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Date"
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyyy"
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(60, 17)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(132, 21)
        Me.DTPFromDate.TabIndex = 22
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyyy"
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(231, 17)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(131, 21)
        Me.DTPToDate.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 19)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(196, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 19)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgDocument
        '
        Me.dgDocument.AllowUserToAddRows = False
        Me.dgDocument.AllowUserToDeleteRows = False
        Me.dgDocument.AllowUserToResizeColumns = False
        Me.dgDocument.AllowUserToResizeRows = False
        Me.dgDocument.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDocument.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        Me.dgDocument.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgDocument.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CGDocNo, Me.Column3, Me.colPONo, Me.ColFromVanNo, Me.ColVanNo, Me.ColDocStatus, Me.ColApproved, Me.ColUpdateStk})
        Me.dgDocument.Location = New System.Drawing.Point(10, 109)
        Me.dgDocument.Name = "dgDocument"
        Me.dgDocument.ReadOnly = True
        Me.dgDocument.RowHeadersVisible = False
        Me.dgDocument.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDocument.Size = New System.Drawing.Size(573, 240)
        Me.dgDocument.TabIndex = 37
        '
        'CGDocNo
        '
        Me.CGDocNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.CGDocNo.DataPropertyName = "DocNo"
        Me.CGDocNo.HeaderText = "Document No."
        Me.CGDocNo.Name = "CGDocNo"
        Me.CGDocNo.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "DateDisplay"
        Me.Column3.HeaderText = "Document Date"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 120
        '
        'colPONo
        '
        Me.colPONo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colPONo.DataPropertyName = "RefNo"
        Me.colPONo.HeaderText = "Reference No."
        Me.colPONo.Name = "colPONo"
        Me.colPONo.ReadOnly = True
        Me.colPONo.Width = 127
        '
        'ColFromVanNo
        '
        Me.ColFromVanNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColFromVanNo.DataPropertyName = "FromVanNo"
        Me.ColFromVanNo.HeaderText = "From"
        Me.ColFromVanNo.Name = "ColFromVanNo"
        Me.ColFromVanNo.ReadOnly = True
        Me.ColFromVanNo.Width = 70
        '
        'ColVanNo
        '
        Me.ColVanNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColVanNo.DataPropertyName = "VanNo"
        Me.ColVanNo.HeaderText = "Van / Warehouse"
        Me.ColVanNo.Name = "ColVanNo"
        Me.ColVanNo.ReadOnly = True
        Me.ColVanNo.Width = 87
        '
        'ColDocStatus
        '
        Me.ColDocStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ColDocStatus.DataPropertyName = "DocStatus"
        Me.ColDocStatus.HeaderText = "Status"
        Me.ColDocStatus.Name = "ColDocStatus"
        Me.ColDocStatus.ReadOnly = True
        Me.ColDocStatus.Width = 63
        '
        'ColApproved
        '
        Me.ColApproved.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ColApproved.DataPropertyName = "Approved"
        Me.ColApproved.HeaderText = "Approved"
        Me.ColApproved.Name = "ColApproved"
        Me.ColApproved.ReadOnly = True
        Me.ColApproved.Width = 60
        '
        'ColUpdateStk
        '
        Me.ColUpdateStk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ColUpdateStk.DataPropertyName = "UpdateStk"
        Me.ColUpdateStk.HeaderText = "Update Stock"
        Me.ColUpdateStk.Name = "ColUpdateStk"
        Me.ColUpdateStk.ReadOnly = True
        Me.ColUpdateStk.Width = 77
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(519, 355)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 28)
        Me.btnCancel.TabIndex = 40
        Me.btnCancel.Text = "Cancel"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(428, 355)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(86, 28)
        Me.btnSelect.TabIndex = 39
        Me.btnSelect.Text = "Select"
        '
        'cboBranch
        '
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(70, 82)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(250, 21)
        Me.cboBranch.TabIndex = 41
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 81)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 20)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Branch :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmLookupDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 394)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboBranch)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.dgDocument)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupDocument"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgDocument As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents CGDocNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPONo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFromVanNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVanNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColApproved As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColUpdateStk As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
