<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLookupTransport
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
        Me.dgvLookup = New System.Windows.Forms.DataGridView
        Me.ColChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.xpcTotalRecord = New SteepValley.Windows.Forms.XPCaption
        Me.chbSelectAll = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.chbTransacType_3 = New System.Windows.Forms.CheckBox
        Me.chbTransacType_1 = New System.Windows.Forms.CheckBox
        Me.chbTransacType_7 = New System.Windows.Forms.CheckBox
        Me.chbTransacType_4 = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        CType(Me.dgvLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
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
        Me.XpCaption1.Size = New System.Drawing.Size(984, 32)
        Me.XpCaption1.TabIndex = 8
        Me.XpCaption1.Text = "Lookup Transport"
        '
        'dgvLookup
        '
        Me.dgvLookup.AllowUserToAddRows = False
        Me.dgvLookup.AllowUserToDeleteRows = False
        Me.dgvLookup.AllowUserToOrderColumns = True
        Me.dgvLookup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLookup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLookup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChecked, Me.Column10, Me.Column1, Me.ColDocNo, Me.Column3, Me.Column9, Me.Column4, Me.Column2, Me.Column6, Me.Column7, Me.Column8, Me.Column5})
        Me.dgvLookup.Location = New System.Drawing.Point(0, 164)
        Me.dgvLookup.Name = "dgvLookup"
        Me.dgvLookup.ReadOnly = True
        Me.dgvLookup.RowHeadersVisible = False
        Me.dgvLookup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLookup.Size = New System.Drawing.Size(981, 341)
        Me.dgvLookup.TabIndex = 11
        '
        'ColChecked
        '
        Me.ColChecked.HeaderText = "#"
        Me.ColChecked.Name = "ColChecked"
        Me.ColChecked.ReadOnly = True
        Me.ColChecked.Width = 40
        '
        'Column10
        '
        Me.Column10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column10.DataPropertyName = "TransacType"
        Me.Column10.HeaderText = "Type"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Width = 60
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column1.DataPropertyName = "ShipDate"
        Me.Column1.HeaderText = "ShipDate"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 81
        '
        'ColDocNo
        '
        Me.ColDocNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDocNo.DataPropertyName = "DocNo"
        Me.ColDocNo.HeaderText = "DocNo"
        Me.ColDocNo.Name = "ColDocNo"
        Me.ColDocNo.ReadOnly = True
        Me.ColDocNo.Width = 68
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column3.DataPropertyName = "DocDate"
        Me.Column3.HeaderText = "DocDate"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 79
        '
        'Column9
        '
        Me.Column9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column9.DataPropertyName = "RefNo"
        Me.Column9.HeaderText = "RefNo"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 65
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column4.DataPropertyName = "CustNo"
        Me.Column4.HeaderText = "Customer"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 84
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column2.DataPropertyName = "CustName"
        Me.Column2.HeaderText = "Name"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 63
        '
        'Column6
        '
        Me.Column6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column6.DataPropertyName = "Tumbol"
        Me.Column6.HeaderText = "Tumbol"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 73
        '
        'Column7
        '
        Me.Column7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column7.DataPropertyName = "AmphurDesc"
        Me.Column7.HeaderText = "Amphur"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Width = 75
        '
        'Column8
        '
        Me.Column8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column8.DataPropertyName = "ProvDesc"
        Me.Column8.HeaderText = "Province"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 78
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Column5.DataPropertyName = "SalesNo"
        Me.Column5.HeaderText = "SalesNo"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 74
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.xpcTotalRecord)
        Me.Panel1.Controls.Add(Me.chbSelectAll)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnSelect)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 511)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 50)
        Me.Panel1.TabIndex = 12
        '
        'xpcTotalRecord
        '
        Me.xpcTotalRecord.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcTotalRecord.InactiveGradientHighColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveGradientLowColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveTextColor = System.Drawing.Color.Red
        Me.xpcTotalRecord.Location = New System.Drawing.Point(178, 8)
        Me.xpcTotalRecord.Name = "xpcTotalRecord"
        Me.xpcTotalRecord.Size = New System.Drawing.Size(188, 20)
        Me.xpcTotalRecord.TabIndex = 34
        Me.xpcTotalRecord.Text = "Total    0  Record"
        '
        'chbSelectAll
        '
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Location = New System.Drawing.Point(12, 8)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(76, 18)
        Me.chbSelectAll.TabIndex = 33
        Me.chbSelectAll.Text = "Select All"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(892, 8)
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
        Me.btnSelect.Location = New System.Drawing.Point(786, 8)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(100, 30)
        Me.btnSelect.TabIndex = 7
        Me.btnSelect.Text = "Select"
        '
        'chbTransacType_3
        '
        Me.chbTransacType_3.AutoSize = True
        Me.chbTransacType_3.Location = New System.Drawing.Point(120, 10)
        Me.chbTransacType_3.Name = "chbTransacType_3"
        Me.chbTransacType_3.Size = New System.Drawing.Size(238, 18)
        Me.chbTransacType_3.TabIndex = 13
        Me.chbTransacType_3.Text = "เลือก Invoice สถานะ Approved ยังไม่พิมพ์"
        Me.chbTransacType_3.UseVisualStyleBackColor = True
        '
        'chbTransacType_1
        '
        Me.chbTransacType_1.AutoSize = True
        Me.chbTransacType_1.Location = New System.Drawing.Point(120, 34)
        Me.chbTransacType_1.Name = "chbTransacType_1"
        Me.chbTransacType_1.Size = New System.Drawing.Size(231, 18)
        Me.chbTransacType_1.TabIndex = 13
        Me.chbTransacType_1.Text = "เลือก ใบเบิก สถานะ Approved ยังไม่พิมพ์"
        Me.chbTransacType_1.UseVisualStyleBackColor = True
        '
        'chbTransacType_7
        '
        Me.chbTransacType_7.AutoSize = True
        Me.chbTransacType_7.Location = New System.Drawing.Point(120, 58)
        Me.chbTransacType_7.Name = "chbTransacType_7"
        Me.chbTransacType_7.Size = New System.Drawing.Size(232, 18)
        Me.chbTransacType_7.TabIndex = 14
        Me.chbTransacType_7.Text = "เลือก ใบโอน สถานะ Approved ยังไม่พิมพ์"
        Me.chbTransacType_7.UseVisualStyleBackColor = True
        '
        'chbTransacType_4
        '
        Me.chbTransacType_4.AutoSize = True
        Me.chbTransacType_4.Location = New System.Drawing.Point(120, 82)
        Me.chbTransacType_4.Name = "chbTransacType_4"
        Me.chbTransacType_4.Size = New System.Drawing.Size(262, 18)
        Me.chbTransacType_4.TabIndex = 15
        Me.chbTransacType_4.Text = "เลือก Credit Note สถานะ Approved ยังไม่พิมพ์"
        Me.chbTransacType_4.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chbTransacType_3)
        Me.Panel2.Controls.Add(Me.chbTransacType_4)
        Me.Panel2.Controls.Add(Me.chbTransacType_1)
        Me.Panel2.Controls.Add(Me.chbTransacType_7)
        Me.Panel2.Location = New System.Drawing.Point(12, 38)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(960, 120)
        Me.Panel2.TabIndex = 16
        '
        'frmLookupTransport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgvLookup)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLookupTransport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lookup Transport"
        CType(Me.dgvLookup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents dgvLookup As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents xpcTotalRecord As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents chbSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chbTransacType_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chbTransacType_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chbTransacType_7 As System.Windows.Forms.CheckBox
    Friend WithEvents chbTransacType_4 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ColChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
