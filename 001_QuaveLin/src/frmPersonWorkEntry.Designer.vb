<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonWorkEntry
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
        Me.cboBranch = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dgvDetail = New System.Windows.Forms.DataGridView
        Me.dtWorkDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.chbSelectAll = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pnlOptionDate = New System.Windows.Forms.Panel
        Me.chbWorkDay = New System.Windows.Forms.CheckBox
        Me.cboWorkDay = New System.Windows.Forms.ComboBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.ColWorked = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColOnly = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColVCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPosition = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVanNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDD = New System.Windows.Forms.DataGridViewButtonColumn
        Me.ColDDName = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlOptionDate.SuspendLayout()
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
        Me.xpcFormName.TabIndex = 10
        Me.xpcFormName.Text = "Person Work Entry"
        '
        'cboBranch
        '
        Me.cboBranch.BackColor = System.Drawing.Color.Pink
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(107, 3)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(250, 21)
        Me.cboBranch.TabIndex = 36
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(4, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(97, 20)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "สาขา :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToAddRows = False
        Me.dgvDetail.AllowUserToDeleteRows = False
        Me.dgvDetail.AllowUserToResizeColumns = False
        Me.dgvDetail.AllowUserToResizeRows = False
        Me.dgvDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColWorked, Me.ColOnly, Me.ColVCode, Me.ColName, Me.ColPosition, Me.ColVanNo, Me.ColDD, Me.ColDDName})
        Me.dgvDetail.Location = New System.Drawing.Point(12, 160)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.RowHeadersWidth = 30
        Me.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetail.Size = New System.Drawing.Size(860, 389)
        Me.dgvDetail.TabIndex = 39
        '
        'dtWorkDate
        '
        Me.dtWorkDate.Location = New System.Drawing.Point(105, 3)
        Me.dtWorkDate.Name = "dtWorkDate"
        Me.dtWorkDate.Size = New System.Drawing.Size(150, 21)
        Me.dtWorkDate.TabIndex = 40
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 20)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "วันที่ทำงาน :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chbSelectAll
        '
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbSelectAll.Location = New System.Drawing.Point(12, 137)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(78, 17)
        Me.chbSelectAll.TabIndex = 42
        Me.chbSelectAll.Text = "Select All"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.pnlOptionDate)
        Me.Panel1.Controls.Add(Me.cboBranch)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Location = New System.Drawing.Point(12, 38)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(860, 80)
        Me.Panel1.TabIndex = 43
        '
        'pnlOptionDate
        '
        Me.pnlOptionDate.Controls.Add(Me.Label1)
        Me.pnlOptionDate.Controls.Add(Me.chbWorkDay)
        Me.pnlOptionDate.Controls.Add(Me.dtWorkDate)
        Me.pnlOptionDate.Controls.Add(Me.cboWorkDay)
        Me.pnlOptionDate.Enabled = False
        Me.pnlOptionDate.Location = New System.Drawing.Point(363, 3)
        Me.pnlOptionDate.Name = "pnlOptionDate"
        Me.pnlOptionDate.Size = New System.Drawing.Size(436, 74)
        Me.pnlOptionDate.TabIndex = 45
        '
        'chbWorkDay
        '
        Me.chbWorkDay.AutoSize = True
        Me.chbWorkDay.Location = New System.Drawing.Point(274, 3)
        Me.chbWorkDay.Name = "chbWorkDay"
        Me.chbWorkDay.Size = New System.Drawing.Size(104, 17)
        Me.chbWorkDay.TabIndex = 44
        Me.chbWorkDay.Text = "เฉพาะวันที่ทำงาน"
        Me.chbWorkDay.UseVisualStyleBackColor = True
        '
        'cboWorkDay
        '
        Me.cboWorkDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkDay.Enabled = False
        Me.cboWorkDay.FormattingEnabled = True
        Me.cboWorkDay.Location = New System.Drawing.Point(274, 26)
        Me.cboWorkDay.Name = "cboWorkDay"
        Me.cboWorkDay.Size = New System.Drawing.Size(150, 21)
        Me.cboWorkDay.TabIndex = 42
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(772, 124)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 44
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.Enabled = False
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNew.Location = New System.Drawing.Point(666, 124)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(100, 30)
        Me.btnNew.TabIndex = 45
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        Me.btnNew.Visible = False
        '
        'ColWorked
        '
        Me.ColWorked.DataPropertyName = "Worked"
        Me.ColWorked.HeaderText = "ทำงาน"
        Me.ColWorked.Name = "ColWorked"
        Me.ColWorked.ReadOnly = True
        Me.ColWorked.Width = 50
        '
        'ColOnly
        '
        Me.ColOnly.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ColOnly.DataPropertyName = "Only"
        Me.ColOnly.HeaderText = "ขับเอง"
        Me.ColOnly.Name = "ColOnly"
        Me.ColOnly.ReadOnly = True
        Me.ColOnly.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColOnly.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColOnly.Width = 62
        '
        'ColVCode
        '
        Me.ColVCode.DataPropertyName = "VCode"
        Me.ColVCode.HeaderText = "รหัสพนักงาน"
        Me.ColVCode.Name = "ColVCode"
        Me.ColVCode.ReadOnly = True
        '
        'ColName
        '
        Me.ColName.DataPropertyName = "Name"
        Me.ColName.HeaderText = "ชื่อพนักงาน"
        Me.ColName.Name = "ColName"
        Me.ColName.ReadOnly = True
        Me.ColName.Width = 250
        '
        'ColPosition
        '
        Me.ColPosition.DataPropertyName = "Position"
        Me.ColPosition.HeaderText = "ตำแหน่ง"
        Me.ColPosition.Name = "ColPosition"
        Me.ColPosition.ReadOnly = True
        Me.ColPosition.Width = 150
        '
        'ColVanNo
        '
        Me.ColVanNo.DataPropertyName = "VanNo"
        Me.ColVanNo.HeaderText = "ประจำรถ"
        Me.ColVanNo.Name = "ColVanNo"
        Me.ColVanNo.ReadOnly = True
        '
        'ColDD
        '
        Me.ColDD.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ColDD.DataPropertyName = "DD"
        Me.ColDD.HeaderText = "ปฏิบัติงานแทน"
        Me.ColDD.Name = "ColDD"
        Me.ColDD.ReadOnly = True
        Me.ColDD.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColDD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColDD.Width = 99
        '
        'ColDDName
        '
        Me.ColDDName.DataPropertyName = "DD_Name"
        Me.ColDDName.HeaderText = "  "
        Me.ColDDName.Name = "ColDDName"
        Me.ColDDName.ReadOnly = True
        Me.ColDDName.Width = 150
        '
        'frmPersonWorkEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chbSelectAll)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.xpcFormName)
        Me.Controls.Add(Me.btnNew)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "frmPersonWorkEntry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Person Work Entry"
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.pnlOptionDate.ResumeLayout(False)
        Me.pnlOptionDate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents dtWorkDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chbSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents cboWorkDay As System.Windows.Forms.ComboBox
    Friend WithEvents chbWorkDay As System.Windows.Forms.CheckBox
    Friend WithEvents pnlOptionDate As System.Windows.Forms.Panel
    Friend WithEvents ColWorked As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColOnly As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColVCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPosition As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVanNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDD As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ColDDName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
