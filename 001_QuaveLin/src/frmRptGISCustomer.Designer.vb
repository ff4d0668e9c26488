<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptGISCustomer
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptGISCustomer))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvCompany = New System.Windows.Forms.DataGridView()
        Me.colSeqComp = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colCompID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCompanyName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDBName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkbAll = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbCompany = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chbAllArea = New System.Windows.Forms.CheckBox()
        Me.dgvArea = New System.Windows.Forms.DataGridView()
        Me.colAreaSeq = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colAreaCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAreaName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDBName_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupDate = New System.Windows.Forms.GroupBox()
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvArea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Location = New System.Drawing.Point(14, 501)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(457, 64)
        Me.Panel1.TabIndex = 15
        '
        'btnCancel
        '
        Me.btnCancel.Image = My.Resources.Resources.cancel
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(362, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 55)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Image = My.Resources.Resources.Green_True01
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(265, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 56)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvCompany)
        Me.GroupBox2.Controls.Add(Me.chkbAll)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbCompany)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(14, 46)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(454, 175)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Company"
        '
        'dgvCompany
        '
        Me.dgvCompany.AllowUserToAddRows = False
        Me.dgvCompany.AllowUserToDeleteRows = False
        Me.dgvCompany.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvCompany.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvCompany.BackgroundColor = System.Drawing.Color.Linen
        Me.dgvCompany.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCompany.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeqComp, Me.colCompID, Me.colCompanyName, Me.colDBName})
        Me.dgvCompany.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvCompany.Location = New System.Drawing.Point(7, 21)
        Me.dgvCompany.MultiSelect = False
        Me.dgvCompany.Name = "dgvCompany"
        Me.dgvCompany.ReadOnly = True
        Me.dgvCompany.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvCompany.RowHeadersVisible = False
        Me.dgvCompany.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCompany.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCompany.Size = New System.Drawing.Size(384, 150)
        Me.dgvCompany.TabIndex = 63
        Me.dgvCompany.TabStop = False
        '
        'colSeqComp
        '
        Me.colSeqComp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colSeqComp.HeaderText = "#"
        Me.colSeqComp.Name = "colSeqComp"
        Me.colSeqComp.ReadOnly = True
        Me.colSeqComp.TrueValue = ""
        Me.colSeqComp.Width = 30
        '
        'colCompID
        '
        Me.colCompID.DataPropertyName = "CompanyID"
        Me.colCompID.HeaderText = "ID"
        Me.colCompID.Name = "colCompID"
        Me.colCompID.ReadOnly = True
        Me.colCompID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCompID.Visible = False
        Me.colCompID.Width = 60
        '
        'colCompanyName
        '
        Me.colCompanyName.DataPropertyName = "CompanyName"
        Me.colCompanyName.HeaderText = "Name"
        Me.colCompanyName.Name = "colCompanyName"
        Me.colCompanyName.ReadOnly = True
        Me.colCompanyName.Width = 300
        '
        'colDBName
        '
        Me.colDBName.DataPropertyName = "DBName"
        Me.colDBName.HeaderText = "DBName"
        Me.colDBName.Name = "colDBName"
        Me.colDBName.ReadOnly = True
        Me.colDBName.Visible = False
        '
        'chkbAll
        '
        Me.chkbAll.AutoSize = True
        Me.chkbAll.Checked = True
        Me.chkbAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbAll.Location = New System.Drawing.Point(399, 142)
        Me.chkbAll.Name = "chkbAll"
        Me.chkbAll.Size = New System.Drawing.Size(46, 18)
        Me.chkbAll.TabIndex = 61
        Me.chkbAll.Text = "ALL"
        Me.chkbAll.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 182)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Company :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'cmbCompany
        '
        Me.cmbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompany.FormattingEnabled = True
        Me.cmbCompany.Location = New System.Drawing.Point(104, 181)
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.Size = New System.Drawing.Size(268, 22)
        Me.cmbCompany.TabIndex = 7
        Me.cmbCompany.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chbAllArea)
        Me.GroupBox1.Controls.Add(Me.dgvArea)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(9, 314)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(457, 181)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Area"
        '
        'chbAllArea
        '
        Me.chbAllArea.AutoSize = True
        Me.chbAllArea.Checked = True
        Me.chbAllArea.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAllArea.Location = New System.Drawing.Point(397, 153)
        Me.chbAllArea.Name = "chbAllArea"
        Me.chbAllArea.Size = New System.Drawing.Size(42, 18)
        Me.chbAllArea.TabIndex = 63
        Me.chbAllArea.Text = "All "
        Me.chbAllArea.UseVisualStyleBackColor = True
        '
        'dgvArea
        '
        Me.dgvArea.AllowUserToAddRows = False
        Me.dgvArea.AllowUserToDeleteRows = False
        Me.dgvArea.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvArea.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvArea.BackgroundColor = System.Drawing.Color.Linen
        Me.dgvArea.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvArea.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAreaSeq, Me.colAreaCode, Me.colAreaName, Me.colDBName_})
        Me.dgvArea.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvArea.Location = New System.Drawing.Point(7, 21)
        Me.dgvArea.MultiSelect = False
        Me.dgvArea.Name = "dgvArea"
        Me.dgvArea.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvArea.RowHeadersVisible = False
        Me.dgvArea.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvArea.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvArea.Size = New System.Drawing.Size(384, 150)
        Me.dgvArea.TabIndex = 62
        Me.dgvArea.TabStop = False
        '
        'colAreaSeq
        '
        Me.colAreaSeq.HeaderText = "#"
        Me.colAreaSeq.Name = "colAreaSeq"
        Me.colAreaSeq.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAreaSeq.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colAreaSeq.Width = 30
        '
        'colAreaCode
        '
        Me.colAreaCode.DataPropertyName = "AreaCode"
        Me.colAreaCode.HeaderText = "AreaCode"
        Me.colAreaCode.Name = "colAreaCode"
        Me.colAreaCode.ReadOnly = True
        Me.colAreaCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'colAreaName
        '
        Me.colAreaName.DataPropertyName = "AreaDesc"
        Me.colAreaName.HeaderText = "AreaDesc"
        Me.colAreaName.Name = "colAreaName"
        Me.colAreaName.ReadOnly = True
        Me.colAreaName.Width = 200
        '
        'colDBName_
        '
        Me.colDBName_.DataPropertyName = "DBName"
        Me.colDBName_.HeaderText = "DBName"
        Me.colDBName_.Name = "colDBName_"
        Me.colDBName_.Visible = False
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(486, 36)
        Me.XpCaption1.TabIndex = 16
        Me.XpCaption1.Text = "Customer Location Based on Sales Volume"
        '
        'GroupDate
        '
        Me.GroupDate.Controls.Add(Me.DTPToDate)
        Me.GroupDate.Controls.Add(Me.Label2)
        Me.GroupDate.Controls.Add(Me.DTPFromDate)
        Me.GroupDate.Controls.Add(Me.Label1)
        Me.GroupDate.Location = New System.Drawing.Point(14, 228)
        Me.GroupDate.Name = "GroupDate"
        Me.GroupDate.Size = New System.Drawing.Size(454, 80)
        Me.GroupDate.TabIndex = 17
        Me.GroupDate.TabStop = False
        Me.GroupDate.Text = "Date"
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(70, 47)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(200, 20)
        Me.DTPToDate.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(19, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(70, 20)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(200, 20)
        Me.DTPFromDate.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(19, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'frmRptGISCustomer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 577)
        Me.Controls.Add(Me.GroupDate)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmRptGISCustomer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmRptGISCustomer"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvArea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbCompany As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chbAllArea As System.Windows.Forms.CheckBox
    Friend WithEvents dgvArea As System.Windows.Forms.DataGridView
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupDate As System.Windows.Forms.GroupBox
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkbAll As System.Windows.Forms.CheckBox
    Friend WithEvents colAreaSeq As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colAreaCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAreaName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDBName_ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvCompany As System.Windows.Forms.DataGridView
    Friend WithEvents colSeqComp As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCompID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCompanyName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDBName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
