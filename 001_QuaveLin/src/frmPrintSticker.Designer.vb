<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintSticker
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
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblTripGroupName = New System.Windows.Forms.Label()
        Me.lblTripGroupCode = New System.Windows.Forms.Label()
        Me.dgCustomer = New System.Windows.Forms.DataGridView()
        Me.xpcTotalRecord = New SteepValley.Windows.Forms.XPCaption()
        Me.chbSelectAll = New System.Windows.Forms.CheckBox()
        Me.ColChecked = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCustName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddr1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColProvince = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAmphur = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTumbol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTripGroupCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'xpcFormName
        '
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.InactiveGradientHighColor = System.Drawing.Color.LimeGreen
        Me.xpcFormName.InactiveGradientLowColor = System.Drawing.Color.Green
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(884, 32)
        Me.xpcFormName.TabIndex = 11
        Me.xpcFormName.Text = "Print Sticker"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(706, 547)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 62)
        Me.btnPreview.TabIndex = 12
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Image = My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(792, 547)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 62)
        Me.Cancel_Button.TabIndex = 13
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblTripGroupName)
        Me.GroupBox1.Controls.Add(Me.lblTripGroupCode)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(860, 52)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Current Trip Group"
        '
        'lblTripGroupName
        '
        Me.lblTripGroupName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTripGroupName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTripGroupName.Location = New System.Drawing.Point(112, 17)
        Me.lblTripGroupName.Name = "lblTripGroupName"
        Me.lblTripGroupName.Size = New System.Drawing.Size(250, 21)
        Me.lblTripGroupName.TabIndex = 1
        Me.lblTripGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTripGroupCode
        '
        Me.lblTripGroupCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTripGroupCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTripGroupCode.Location = New System.Drawing.Point(6, 17)
        Me.lblTripGroupCode.Name = "lblTripGroupCode"
        Me.lblTripGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.lblTripGroupCode.TabIndex = 0
        Me.lblTripGroupCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgCustomer
        '
        Me.dgCustomer.AllowUserToAddRows = False
        Me.dgCustomer.AllowUserToDeleteRows = False
        Me.dgCustomer.AllowUserToResizeRows = False
        Me.dgCustomer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgCustomer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCustomer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChecked, Me.ColSeq, Me.ColCustNo, Me.ColCustName, Me.ColAddr1, Me.ColProvince, Me.ColAmphur, Me.ColTumbol, Me.colTripGroupCode})
        Me.dgCustomer.Location = New System.Drawing.Point(12, 96)
        Me.dgCustomer.MultiSelect = False
        Me.dgCustomer.Name = "dgCustomer"
        Me.dgCustomer.ReadOnly = True
        Me.dgCustomer.RowHeadersVisible = False
        Me.dgCustomer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCustomer.ShowEditingIcon = False
        Me.dgCustomer.Size = New System.Drawing.Size(860, 445)
        Me.dgCustomer.TabIndex = 15
        '
        'xpcTotalRecord
        '
        Me.xpcTotalRecord.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcTotalRecord.InactiveGradientHighColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveGradientLowColor = System.Drawing.SystemColors.Control
        Me.xpcTotalRecord.InactiveTextColor = System.Drawing.Color.Red
        Me.xpcTotalRecord.Location = New System.Drawing.Point(124, 547)
        Me.xpcTotalRecord.Name = "xpcTotalRecord"
        Me.xpcTotalRecord.Size = New System.Drawing.Size(188, 20)
        Me.xpcTotalRecord.TabIndex = 38
        Me.xpcTotalRecord.Text = "Total    0  Record"
        '
        'chbSelectAll
        '
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbSelectAll.Location = New System.Drawing.Point(12, 547)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(78, 17)
        Me.chbSelectAll.TabIndex = 37
        Me.chbSelectAll.Text = "Select All"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'ColChecked
        '
        Me.ColChecked.HeaderText = "#"
        Me.ColChecked.Name = "ColChecked"
        Me.ColChecked.ReadOnly = True
        Me.ColChecked.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColChecked.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColChecked.Width = 30
        '
        'ColSeq
        '
        Me.ColSeq.DataPropertyName = "SeqNo"
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColSeq.Visible = False
        Me.ColSeq.Width = 50
        '
        'ColCustNo
        '
        Me.ColCustNo.DataPropertyName = "CustNo"
        Me.ColCustNo.HeaderText = "Customer"
        Me.ColCustNo.Name = "ColCustNo"
        Me.ColCustNo.ReadOnly = True
        '
        'ColCustName
        '
        Me.ColCustName.DataPropertyName = "CustName"
        Me.ColCustName.HeaderText = "Name"
        Me.ColCustName.Name = "ColCustName"
        Me.ColCustName.ReadOnly = True
        Me.ColCustName.Width = 200
        '
        'ColAddr1
        '
        Me.ColAddr1.DataPropertyName = "Addr1"
        Me.ColAddr1.HeaderText = "Address"
        Me.ColAddr1.Name = "ColAddr1"
        Me.ColAddr1.ReadOnly = True
        Me.ColAddr1.Width = 150
        '
        'ColProvince
        '
        Me.ColProvince.DataPropertyName = "ProvDesc"
        Me.ColProvince.HeaderText = "Province"
        Me.ColProvince.Name = "ColProvince"
        Me.ColProvince.ReadOnly = True
        Me.ColProvince.Width = 120
        '
        'ColAmphur
        '
        Me.ColAmphur.DataPropertyName = "AmphurDesc"
        Me.ColAmphur.HeaderText = "Amphur"
        Me.ColAmphur.Name = "ColAmphur"
        Me.ColAmphur.ReadOnly = True
        Me.ColAmphur.Width = 120
        '
        'ColTumbol
        '
        Me.ColTumbol.DataPropertyName = "Tumbol"
        Me.ColTumbol.HeaderText = "Tumbol"
        Me.ColTumbol.Name = "ColTumbol"
        Me.ColTumbol.ReadOnly = True
        Me.ColTumbol.Width = 120
        '
        'colTripGroupCode
        '
        Me.colTripGroupCode.DataPropertyName = "GroupCode"
        Me.colTripGroupCode.HeaderText = "TripGroup"
        Me.colTripGroupCode.Name = "colTripGroupCode"
        Me.colTripGroupCode.ReadOnly = True
        Me.colTripGroupCode.Visible = False
        Me.colTripGroupCode.Width = 60
        '
        'frmPrintSticker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 621)
        Me.Controls.Add(Me.xpcTotalRecord)
        Me.Controls.Add(Me.chbSelectAll)
        Me.Controls.Add(Me.dgCustomer)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintSticker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Sticker"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTripGroupName As System.Windows.Forms.Label
    Friend WithEvents lblTripGroupCode As System.Windows.Forms.Label
    Friend WithEvents dgCustomer As System.Windows.Forms.DataGridView
    Friend WithEvents xpcTotalRecord As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents chbSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents ColChecked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAddr1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColProvince As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAmphur As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTumbol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTripGroupCode As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
