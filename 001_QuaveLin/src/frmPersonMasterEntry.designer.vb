<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonMasterEntry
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
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption
        Me.pnlDetail = New System.Windows.Forms.Panel
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.pnlBrowseVan = New System.Windows.Forms.Panel
        Me.txtVanNo = New System.Windows.Forms.TextBox
        Me.btnBrowseVan = New System.Windows.Forms.Button
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlBrowseSalesman = New System.Windows.Forms.Panel
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.btnBrowseSalesman = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboPosition = New System.Windows.Forms.ComboBox
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.cboBranch = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.ColVCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPosition = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVanNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColBranchCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlDetail.SuspendLayout()
        Me.pnlBrowseVan.SuspendLayout()
        Me.pnlBrowseSalesman.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.xpcFormName.Size = New System.Drawing.Size(784, 32)
        Me.xpcFormName.TabIndex = 9
        Me.xpcFormName.Text = "Person Master Entry"
        '
        'pnlDetail
        '
        Me.pnlDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDetail.Controls.Add(Me.btnDelete)
        Me.pnlDetail.Controls.Add(Me.btnSave)
        Me.pnlDetail.Controls.Add(Me.btnNew)
        Me.pnlDetail.Controls.Add(Me.pnlBrowseVan)
        Me.pnlDetail.Controls.Add(Me.txtName)
        Me.pnlDetail.Controls.Add(Me.Label1)
        Me.pnlDetail.Controls.Add(Me.pnlBrowseSalesman)
        Me.pnlDetail.Controls.Add(Me.Label9)
        Me.pnlDetail.Controls.Add(Me.cboPosition)
        Me.pnlDetail.Controls.Add(Me.txtCode)
        Me.pnlDetail.Controls.Add(Me.Label32)
        Me.pnlDetail.Location = New System.Drawing.Point(12, 65)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(760, 130)
        Me.pnlDetail.TabIndex = 10
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(657, 90)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(100, 30)
        Me.btnDelete.TabIndex = 34
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(551, 90)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 33
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNew.Location = New System.Drawing.Point(445, 90)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(100, 30)
        Me.btnNew.TabIndex = 32
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'pnlBrowseVan
        '
        Me.pnlBrowseVan.Controls.Add(Me.txtVanNo)
        Me.pnlBrowseVan.Controls.Add(Me.btnBrowseVan)
        Me.pnlBrowseVan.Enabled = False
        Me.pnlBrowseVan.Location = New System.Drawing.Point(120, 84)
        Me.pnlBrowseVan.Name = "pnlBrowseVan"
        Me.pnlBrowseVan.Size = New System.Drawing.Size(243, 36)
        Me.pnlBrowseVan.TabIndex = 33
        '
        'txtVanNo
        '
        Me.txtVanNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtVanNo.Location = New System.Drawing.Point(129, 9)
        Me.txtVanNo.MaxLength = 10
        Me.txtVanNo.Name = "txtVanNo"
        Me.txtVanNo.ReadOnly = True
        Me.txtVanNo.Size = New System.Drawing.Size(100, 21)
        Me.txtVanNo.TabIndex = 28
        '
        'btnBrowseVan
        '
        Me.btnBrowseVan.Location = New System.Drawing.Point(3, 3)
        Me.btnBrowseVan.Name = "btnBrowseVan"
        Me.btnBrowseVan.Size = New System.Drawing.Size(120, 30)
        Me.btnBrowseVan.TabIndex = 0
        Me.btnBrowseVan.Text = "Browse Van"
        Me.btnBrowseVan.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtName.Location = New System.Drawing.Point(120, 57)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(300, 21)
        Me.txtName.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 25)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Name :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlBrowseSalesman
        '
        Me.pnlBrowseSalesman.Controls.Add(Me.txtSalesNo)
        Me.pnlBrowseSalesman.Controls.Add(Me.btnBrowseSalesman)
        Me.pnlBrowseSalesman.Enabled = False
        Me.pnlBrowseSalesman.Location = New System.Drawing.Point(326, 15)
        Me.pnlBrowseSalesman.Name = "pnlBrowseSalesman"
        Me.pnlBrowseSalesman.Size = New System.Drawing.Size(244, 36)
        Me.pnlBrowseSalesman.TabIndex = 30
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSalesNo.Location = New System.Drawing.Point(129, 9)
        Me.txtSalesNo.MaxLength = 10
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.ReadOnly = True
        Me.txtSalesNo.Size = New System.Drawing.Size(100, 21)
        Me.txtSalesNo.TabIndex = 28
        '
        'btnBrowseSalesman
        '
        Me.btnBrowseSalesman.Location = New System.Drawing.Point(3, 3)
        Me.btnBrowseSalesman.Name = "btnBrowseSalesman"
        Me.btnBrowseSalesman.Size = New System.Drawing.Size(120, 30)
        Me.btnBrowseSalesman.TabIndex = 0
        Me.btnBrowseSalesman.Text = "Browse Salesman"
        Me.btnBrowseSalesman.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(20, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 20)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Position :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPosition
        '
        Me.cboPosition.BackColor = System.Drawing.Color.Pink
        Me.cboPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPosition.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboPosition.FormattingEnabled = True
        Me.cboPosition.Items.AddRange(New Object() {"== Select ==", "1-Salesman", "2-Spare Salesman", "3-Driver", "4-Spare Driver", "5-Trainer Fix", "6-Trainer Rollout", "7-Assistance Manager", "8-Manager"})
        Me.cboPosition.Location = New System.Drawing.Point(120, 30)
        Me.cboPosition.Name = "cboPosition"
        Me.cboPosition.Size = New System.Drawing.Size(200, 21)
        Me.cboPosition.TabIndex = 28
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCode.Location = New System.Drawing.Point(120, 3)
        Me.txtCode.MaxLength = 10
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(100, 21)
        Me.txtCode.TabIndex = 27
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(17, 1)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(97, 25)
        Me.Label32.TabIndex = 26
        Me.Label32.Text = "Code :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboBranch
        '
        Me.cboBranch.BackColor = System.Drawing.Color.Pink
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(132, 38)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(250, 21)
        Me.cboBranch.TabIndex = 34
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(29, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 20)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Branch :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToAddRows = False
        Me.dgvDetail.AllowUserToDeleteRows = False
        Me.dgvDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColVCode, Me.ColName, Me.ColPosition, Me.ColSalesNo, Me.ColVanNo, Me.ColBranchCode})
        Me.dgvDetail.Location = New System.Drawing.Point(12, 201)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowHeadersWidth = 30
        Me.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetail.Size = New System.Drawing.Size(760, 348)
        Me.dgvDetail.TabIndex = 11
        '
        'ColVCode
        '
        Me.ColVCode.DataPropertyName = "VCode"
        Me.ColVCode.HeaderText = "Code"
        Me.ColVCode.Name = "ColVCode"
        Me.ColVCode.ReadOnly = True
        '
        'ColName
        '
        Me.ColName.DataPropertyName = "Name"
        Me.ColName.HeaderText = "Name"
        Me.ColName.Name = "ColName"
        Me.ColName.ReadOnly = True
        Me.ColName.Width = 200
        '
        'ColPosition
        '
        Me.ColPosition.DataPropertyName = "Position"
        Me.ColPosition.HeaderText = "Position"
        Me.ColPosition.Name = "ColPosition"
        Me.ColPosition.ReadOnly = True
        Me.ColPosition.Width = 150
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman No."
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        '
        'ColVanNo
        '
        Me.ColVanNo.DataPropertyName = "VanNo"
        Me.ColVanNo.HeaderText = "Van No."
        Me.ColVanNo.Name = "ColVanNo"
        Me.ColVanNo.ReadOnly = True
        '
        'ColBranchCode
        '
        Me.ColBranchCode.DataPropertyName = "BranchCode"
        Me.ColBranchCode.HeaderText = "Branch Code"
        Me.ColBranchCode.Name = "ColBranchCode"
        Me.ColBranchCode.ReadOnly = True
        '
        'frmPersonMasterEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.cboBranch)
        Me.Controls.Add(Me.xpcFormName)
        Me.Controls.Add(Me.Label11)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "frmPersonMasterEntry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Persion Master Entry"
        Me.pnlDetail.ResumeLayout(False)
        Me.pnlDetail.PerformLayout()
        Me.pnlBrowseVan.ResumeLayout(False)
        Me.pnlBrowseVan.PerformLayout()
        Me.pnlBrowseSalesman.ResumeLayout(False)
        Me.pnlBrowseSalesman.PerformLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboPosition As System.Windows.Forms.ComboBox
    Friend WithEvents pnlBrowseSalesman As System.Windows.Forms.Panel
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseSalesman As System.Windows.Forms.Button
    Friend WithEvents pnlBrowseVan As System.Windows.Forms.Panel
    Friend WithEvents txtVanNo As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseVan As System.Windows.Forms.Button
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents ColVCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPosition As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVanNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBranchCode As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
