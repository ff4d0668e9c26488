<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptSummaryRpt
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.GroupBoxDate = New System.Windows.Forms.GroupBox
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dgvCompany = New System.Windows.Forms.DataGridView
        Me.colSeqComp = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colCompID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCompanyName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDBName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkbAll = New System.Windows.Forms.CheckBox
        Me.gbClass = New System.Windows.Forms.GroupBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.lbClass = New System.Windows.Forms.Label
        Me.btnSearchClass = New System.Windows.Forms.Button
        Me.gbCategory = New System.Windows.Forms.GroupBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.lbCategory = New System.Windows.Forms.Label
        Me.btnSearchCat = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rdoExcludingCR = New System.Windows.Forms.RadioButton
        Me.rdoIncludingCR = New System.Windows.Forms.RadioButton
        Me.gbRefundType = New System.Windows.Forms.GroupBox
        Me.radBoth = New System.Windows.Forms.RadioButton
        Me.radDamaged = New System.Windows.Forms.RadioButton
        Me.radGood = New System.Windows.Forms.RadioButton
        Me.ComboToRefundType = New System.Windows.Forms.ComboBox
        Me.ComboFromRefundType = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.GroupBoxDate.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbClass.SuspendLayout()
        Me.gbCategory.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gbRefundType.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(730, 34)
        Me.XpCaption1.TabIndex = 61
        Me.XpCaption1.Text = " Consolidate Report"
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Controls.Add(Me.DTPToDate)
        Me.GroupBoxDate.Controls.Add(Me.DTPFromDate)
        Me.GroupBoxDate.Controls.Add(Me.Label2)
        Me.GroupBoxDate.Controls.Add(Me.Label1)
        Me.GroupBoxDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxDate.Location = New System.Drawing.Point(406, 40)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(312, 80)
        Me.GroupBoxDate.TabIndex = 62
        Me.GroupBoxDate.TabStop = False
        Me.GroupBoxDate.Text = "Date"
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPToDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(70, 46)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(150, 22)
        Me.DTPToDate.TabIndex = 4
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPFromDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(70, 18)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(150, 22)
        Me.DTPFromDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvCompany)
        Me.GroupBox2.Controls.Add(Me.chkbAll)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(388, 188)
        Me.GroupBox2.TabIndex = 64
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Company"
        '
        'dgvCompany
        '
        Me.dgvCompany.AllowUserToAddRows = False
        Me.dgvCompany.AllowUserToDeleteRows = False
        Me.dgvCompany.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvCompany.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvCompany.BackgroundColor = System.Drawing.Color.Linen
        Me.dgvCompany.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCompany.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeqComp, Me.colCompID, Me.colCompanyName, Me.colDBName})
        Me.dgvCompany.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvCompany.Location = New System.Drawing.Point(14, 30)
        Me.dgvCompany.MultiSelect = False
        Me.dgvCompany.Name = "dgvCompany"
        Me.dgvCompany.ReadOnly = True
        Me.dgvCompany.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvCompany.RowHeadersVisible = False
        Me.dgvCompany.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCompany.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCompany.Size = New System.Drawing.Size(361, 129)
        Me.dgvCompany.TabIndex = 61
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
        Me.chkbAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkbAll.Location = New System.Drawing.Point(6, 165)
        Me.chkbAll.Name = "chkbAll"
        Me.chkbAll.Size = New System.Drawing.Size(46, 17)
        Me.chkbAll.TabIndex = 1
        Me.chkbAll.Text = "ALL"
        Me.chkbAll.UseVisualStyleBackColor = True
        '
        'gbClass
        '
        Me.gbClass.Controls.Add(Me.TextBox5)
        Me.gbClass.Controls.Add(Me.lbClass)
        Me.gbClass.Controls.Add(Me.btnSearchClass)
        Me.gbClass.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbClass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbClass.Location = New System.Drawing.Point(12, 234)
        Me.gbClass.Name = "gbClass"
        Me.gbClass.Size = New System.Drawing.Size(350, 81)
        Me.gbClass.TabIndex = 66
        Me.gbClass.TabStop = False
        Me.gbClass.Text = "Class"
        Me.gbClass.UseCompatibleTextRendering = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(53, 83)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(82, 21)
        Me.TextBox5.TabIndex = 8
        Me.TextBox5.Text = "TextBox5"
        Me.TextBox5.Visible = False
        '
        'lbClass
        '
        Me.lbClass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbClass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbClass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbClass.Location = New System.Drawing.Point(53, 18)
        Me.lbClass.Name = "lbClass"
        Me.lbClass.Size = New System.Drawing.Size(291, 51)
        Me.lbClass.TabIndex = 7
        Me.lbClass.Text = "lbClass"
        '
        'btnSearchClass
        '
        Me.btnSearchClass.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchClass.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchClass.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchClass.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchClass.Name = "btnSearchClass"
        Me.btnSearchClass.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchClass.TabIndex = 2
        Me.btnSearchClass.TabStop = False
        '
        'gbCategory
        '
        Me.gbCategory.Controls.Add(Me.TextBox4)
        Me.gbCategory.Controls.Add(Me.lbCategory)
        Me.gbCategory.Controls.Add(Me.btnSearchCat)
        Me.gbCategory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbCategory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbCategory.Location = New System.Drawing.Point(368, 234)
        Me.gbCategory.Name = "gbCategory"
        Me.gbCategory.Size = New System.Drawing.Size(350, 81)
        Me.gbCategory.TabIndex = 65
        Me.gbCategory.TabStop = False
        Me.gbCategory.Text = "Category"
        Me.gbCategory.UseCompatibleTextRendering = True
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(53, 83)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(82, 21)
        Me.TextBox4.TabIndex = 8
        Me.TextBox4.Text = "TextBox4"
        Me.TextBox4.Visible = False
        '
        'lbCategory
        '
        Me.lbCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbCategory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbCategory.Location = New System.Drawing.Point(53, 18)
        Me.lbCategory.Name = "lbCategory"
        Me.lbCategory.Size = New System.Drawing.Size(291, 51)
        Me.lbCategory.TabIndex = 7
        Me.lbCategory.Text = "lbCategory"
        '
        'btnSearchCat
        '
        Me.btnSearchCat.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchCat.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchCat.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchCat.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchCat.Name = "btnSearchCat"
        Me.btnSearchCat.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchCat.TabIndex = 2
        Me.btnSearchCat.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 257.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 331)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(730, 70)
        Me.TableLayoutPanel1.TabIndex = 67
        '
        'btnPreview
        '
        Me.btnPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(3, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 64)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Image = My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(647, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 64)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = My.Resources.Resources.print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(558, 8)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(70, 54)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdoExcludingCR)
        Me.Panel1.Controls.Add(Me.rdoIncludingCR)
        Me.Panel1.Location = New System.Drawing.Point(89, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(194, 54)
        Me.Panel1.TabIndex = 26
        '
        'rdoExcludingCR
        '
        Me.rdoExcludingCR.AutoSize = True
        Me.rdoExcludingCR.Checked = True
        Me.rdoExcludingCR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoExcludingCR.Location = New System.Drawing.Point(12, 5)
        Me.rdoExcludingCR.Name = "rdoExcludingCR"
        Me.rdoExcludingCR.Size = New System.Drawing.Size(144, 17)
        Me.rdoExcludingCR.TabIndex = 28
        Me.rdoExcludingCR.TabStop = True
        Me.rdoExcludingCR.Text = "Excluding Credit Note"
        Me.rdoExcludingCR.UseVisualStyleBackColor = True
        '
        'rdoIncludingCR
        '
        Me.rdoIncludingCR.AutoSize = True
        Me.rdoIncludingCR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoIncludingCR.Location = New System.Drawing.Point(13, 28)
        Me.rdoIncludingCR.Name = "rdoIncludingCR"
        Me.rdoIncludingCR.Size = New System.Drawing.Size(143, 17)
        Me.rdoIncludingCR.TabIndex = 27
        Me.rdoIncludingCR.Text = "Including Credit Note"
        Me.rdoIncludingCR.UseVisualStyleBackColor = True
        '
        'gbRefundType
        '
        Me.gbRefundType.Controls.Add(Me.radBoth)
        Me.gbRefundType.Controls.Add(Me.radDamaged)
        Me.gbRefundType.Controls.Add(Me.radGood)
        Me.gbRefundType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbRefundType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbRefundType.Location = New System.Drawing.Point(406, 126)
        Me.gbRefundType.Name = "gbRefundType"
        Me.gbRefundType.Size = New System.Drawing.Size(312, 102)
        Me.gbRefundType.TabIndex = 51
        Me.gbRefundType.TabStop = False
        Me.gbRefundType.Text = "Return Types"
        Me.gbRefundType.UseCompatibleTextRendering = True
        Me.gbRefundType.Visible = False
        '
        'radBoth
        '
        Me.radBoth.AutoSize = True
        Me.radBoth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.radBoth.Location = New System.Drawing.Point(40, 69)
        Me.radBoth.Name = "radBoth"
        Me.radBoth.Size = New System.Drawing.Size(79, 17)
        Me.radBoth.TabIndex = 2
        Me.radBoth.TabStop = True
        Me.radBoth.Text = "Both Types"
        Me.radBoth.UseVisualStyleBackColor = True
        '
        'radDamaged
        '
        Me.radDamaged.AutoSize = True
        Me.radDamaged.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.radDamaged.Location = New System.Drawing.Point(40, 44)
        Me.radDamaged.Name = "radDamaged"
        Me.radDamaged.Size = New System.Drawing.Size(97, 17)
        Me.radDamaged.TabIndex = 1
        Me.radDamaged.TabStop = True
        Me.radDamaged.Text = "Damaged Type"
        Me.radDamaged.UseVisualStyleBackColor = True
        '
        'radGood
        '
        Me.radGood.AutoSize = True
        Me.radGood.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.radGood.Location = New System.Drawing.Point(40, 20)
        Me.radGood.Name = "radGood"
        Me.radGood.Size = New System.Drawing.Size(85, 17)
        Me.radGood.TabIndex = 0
        Me.radGood.TabStop = True
        Me.radGood.Text = "Normal Type"
        Me.radGood.UseVisualStyleBackColor = True
        '
        'ComboToRefundType
        '
        Me.ComboToRefundType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboToRefundType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboToRefundType.FormattingEnabled = True
        Me.ComboToRefundType.Location = New System.Drawing.Point(881, 165)
        Me.ComboToRefundType.Name = "ComboToRefundType"
        Me.ComboToRefundType.Size = New System.Drawing.Size(147, 22)
        Me.ComboToRefundType.TabIndex = 1
        Me.ComboToRefundType.TabStop = False
        '
        'ComboFromRefundType
        '
        Me.ComboFromRefundType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFromRefundType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ComboFromRefundType.FormattingEnabled = True
        Me.ComboFromRefundType.Location = New System.Drawing.Point(881, 138)
        Me.ComboFromRefundType.Name = "ComboFromRefundType"
        Me.ComboFromRefundType.Size = New System.Drawing.Size(147, 22)
        Me.ComboFromRefundType.TabIndex = 0
        Me.ComboFromRefundType.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(807, 168)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "To :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(807, 141)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "From :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(854, 202)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(82, 22)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.Visible = False
        '
        'frmRptSummaryRpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(730, 401)
        Me.ControlBox = False
        Me.Controls.Add(Me.ComboToRefundType)
        Me.Controls.Add(Me.gbRefundType)
        Me.Controls.Add(Me.ComboFromRefundType)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.gbClass)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.gbCategory)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBoxDate)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmRptSummaryRpt"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBoxDate.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbClass.ResumeLayout(False)
        Me.gbClass.PerformLayout()
        Me.gbCategory.ResumeLayout(False)
        Me.gbCategory.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbRefundType.ResumeLayout(False)
        Me.gbRefundType.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkbAll As System.Windows.Forms.CheckBox
    Friend WithEvents gbClass As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents lbClass As System.Windows.Forms.Label
    Friend WithEvents btnSearchClass As System.Windows.Forms.Button
    Friend WithEvents gbCategory As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents lbCategory As System.Windows.Forms.Label
    Friend WithEvents btnSearchCat As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdoExcludingCR As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludingCR As System.Windows.Forms.RadioButton
    Friend WithEvents gbRefundType As System.Windows.Forms.GroupBox
    Friend WithEvents ComboToRefundType As System.Windows.Forms.ComboBox
    Friend WithEvents ComboFromRefundType As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents radGood As System.Windows.Forms.RadioButton
    Friend WithEvents radBoth As System.Windows.Forms.RadioButton
    Friend WithEvents radDamaged As System.Windows.Forms.RadioButton
    Friend WithEvents dgvCompany As System.Windows.Forms.DataGridView
    Friend WithEvents colSeqComp As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCompID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCompanyName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDBName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
