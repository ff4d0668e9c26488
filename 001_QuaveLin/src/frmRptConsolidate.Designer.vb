<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptConsolidate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptConsolidate))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBoxItem = New System.Windows.Forms.GroupBox()
        Me.ChkAll2 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbToItemDesc = New System.Windows.Forms.Label()
        Me.btnToItemLookup = New System.Windows.Forms.Button()
        Me.txtToItemCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbFromItemDesc = New System.Windows.Forms.Label()
        Me.btnFromItemLookup = New System.Windows.Forms.Button()
        Me.txtFromItemCode = New System.Windows.Forms.TextBox()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.PanelButton = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvCompany = New System.Windows.Forms.DataGridView()
        Me.colSeqComp = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colCompID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCompanyName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDBName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkbAll = New System.Windows.Forms.CheckBox()
        Me.ColSeq = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColBankCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColBankName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel_DisplayOption = New System.Windows.Forms.Panel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rdoDamageItems = New System.Windows.Forms.RadioButton()
        Me.rdoNormalItems = New System.Windows.Forms.RadioButton()
        Me.rdoBothType = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSalesValue = New System.Windows.Forms.CheckBox()
        Me.chkQty = New System.Windows.Forms.CheckBox()
        Me.GroupBoxItem.SuspendLayout
        Me.PanelButton.SuspendLayout
        Me.GroupBox2.SuspendLayout
        CType(Me.dgvCompany,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel_DisplayOption.SuspendLayout
        Me.GroupBox8.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.SuspendLayout
        '
        'GroupBoxItem
        '
        Me.GroupBoxItem.Controls.Add(Me.ChkAll2)
        Me.GroupBoxItem.Controls.Add(Me.Label4)
        Me.GroupBoxItem.Controls.Add(Me.lbToItemDesc)
        Me.GroupBoxItem.Controls.Add(Me.btnToItemLookup)
        Me.GroupBoxItem.Controls.Add(Me.txtToItemCode)
        Me.GroupBoxItem.Controls.Add(Me.Label6)
        Me.GroupBoxItem.Controls.Add(Me.lbFromItemDesc)
        Me.GroupBoxItem.Controls.Add(Me.btnFromItemLookup)
        Me.GroupBoxItem.Controls.Add(Me.txtFromItemCode)
        Me.GroupBoxItem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxItem.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.GroupBoxItem.Location = New System.Drawing.Point(374, 223)
        Me.GroupBoxItem.Name = "GroupBoxItem"
        Me.GroupBoxItem.Size = New System.Drawing.Size(81, 24)
        Me.GroupBoxItem.TabIndex = 59
        Me.GroupBoxItem.TabStop = false
        Me.GroupBoxItem.Text = "Item"
        Me.GroupBoxItem.Visible = false
        '
        'ChkAll2
        '
        Me.ChkAll2.AutoSize = true
        Me.ChkAll2.Checked = true
        Me.ChkAll2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkAll2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.ChkAll2.Location = New System.Drawing.Point(63, 78)
        Me.ChkAll2.Name = "ChkAll2"
        Me.ChkAll2.Size = New System.Drawing.Size(46, 17)
        Me.ChkAll2.TabIndex = 66
        Me.ChkAll2.Text = "ALL"
        Me.ChkAll2.UseVisualStyleBackColor = true
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 14)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "To :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbToItemDesc
        '
        Me.lbToItemDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lbToItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbToItemDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.lbToItemDesc.Location = New System.Drawing.Point(224, 51)
        Me.lbToItemDesc.Name = "lbToItemDesc"
        Me.lbToItemDesc.Size = New System.Drawing.Size(0, 21)
        Me.lbToItemDesc.TabIndex = 7
        Me.lbToItemDesc.Text = "lbToItemDesc"
        Me.lbToItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToItemLookup
        '
        Me.btnToItemLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnToItemLookup.Image = CType(resources.GetObject("btnToItemLookup.Image"),System.Drawing.Image)
        Me.btnToItemLookup.Location = New System.Drawing.Point(194, 50)
        Me.btnToItemLookup.Name = "btnToItemLookup"
        Me.btnToItemLookup.Size = New System.Drawing.Size(24, 24)
        Me.btnToItemLookup.TabIndex = 6
        Me.btnToItemLookup.TabStop = false
        '
        'txtToItemCode
        '
        Me.txtToItemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToItemCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.txtToItemCode.Location = New System.Drawing.Point(63, 51)
        Me.txtToItemCode.MaxLength = 20
        Me.txtToItemCode.Name = "txtToItemCode"
        Me.txtToItemCode.Size = New System.Drawing.Size(126, 21)
        Me.txtToItemCode.TabIndex = 5
        Me.txtToItemCode.Text = "txtToItemCode"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "From :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFromItemDesc
        '
        Me.lbFromItemDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lbFromItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbFromItemDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.lbFromItemDesc.Location = New System.Drawing.Point(224, 24)
        Me.lbFromItemDesc.Name = "lbFromItemDesc"
        Me.lbFromItemDesc.Size = New System.Drawing.Size(0, 21)
        Me.lbFromItemDesc.TabIndex = 3
        Me.lbFromItemDesc.Text = "lbFromItemDesc"
        Me.lbFromItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFromItemLookup
        '
        Me.btnFromItemLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFromItemLookup.Image = CType(resources.GetObject("btnFromItemLookup.Image"),System.Drawing.Image)
        Me.btnFromItemLookup.Location = New System.Drawing.Point(194, 23)
        Me.btnFromItemLookup.Name = "btnFromItemLookup"
        Me.btnFromItemLookup.Size = New System.Drawing.Size(24, 24)
        Me.btnFromItemLookup.TabIndex = 2
        Me.btnFromItemLookup.TabStop = false
        '
        'txtFromItemCode
        '
        Me.txtFromItemCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFromItemCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.txtFromItemCode.Location = New System.Drawing.Point(63, 24)
        Me.txtFromItemCode.MaxLength = 20
        Me.txtFromItemCode.Name = "txtFromItemCode"
        Me.txtFromItemCode.Size = New System.Drawing.Size(126, 21)
        Me.txtFromItemCode.TabIndex = 1
        Me.txtFromItemCode.Text = "txtFromItemCode"
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(469, 32)
        Me.XpCaption1.TabIndex = 60
        Me.XpCaption1.Text = " Consolidate Report"
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.Label8)
        Me.PanelButton.Controls.Add(Me.btnPrint)
        Me.PanelButton.Controls.Add(Me.btnPreview)
        Me.PanelButton.Controls.Add(Me.btnClose)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 363)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(469, 69)
        Me.PanelButton.TabIndex = 61
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom  _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(195, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 14)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "F2 : Lookup"
        Me.Label8.Visible = false
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = My.Resources.Resources.print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(99, 5)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 60)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = false
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(3, 5)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 60)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
            Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = My.Resources.Resources.cancel
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(378, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 60)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvCompany)
        Me.GroupBox2.Controls.Add(Me.chkbAll)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(443, 180)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Company"
        '
        'dgvCompany
        '
        Me.dgvCompany.AllowUserToAddRows = false
        Me.dgvCompany.AllowUserToDeleteRows = false
        Me.dgvCompany.AllowUserToResizeRows = false
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.dgvCompany.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvCompany.BackgroundColor = System.Drawing.Color.Linen
        Me.dgvCompany.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCompany.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSeqComp, Me.colCompID, Me.colCompanyName, Me.colDBName})
        Me.dgvCompany.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgvCompany.Location = New System.Drawing.Point(20, 21)
        Me.dgvCompany.MultiSelect = false
        Me.dgvCompany.Name = "dgvCompany"
        Me.dgvCompany.ReadOnly = true
        Me.dgvCompany.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvCompany.RowHeadersVisible = false
        Me.dgvCompany.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCompany.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCompany.Size = New System.Drawing.Size(361, 129)
        Me.dgvCompany.TabIndex = 60
        Me.dgvCompany.TabStop = false
        '
        'colSeqComp
        '
        Me.colSeqComp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colSeqComp.HeaderText = "#"
        Me.colSeqComp.Name = "colSeqComp"
        Me.colSeqComp.ReadOnly = true
        Me.colSeqComp.TrueValue = ""
        Me.colSeqComp.Width = 30
        '
        'colCompID
        '
        Me.colCompID.DataPropertyName = "CompanyID"
        Me.colCompID.HeaderText = "ID"
        Me.colCompID.Name = "colCompID"
        Me.colCompID.ReadOnly = true
        Me.colCompID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colCompID.Visible = false
        Me.colCompID.Width = 60
        '
        'colCompanyName
        '
        Me.colCompanyName.DataPropertyName = "CompanyName"
        Me.colCompanyName.HeaderText = "Name"
        Me.colCompanyName.Name = "colCompanyName"
        Me.colCompanyName.ReadOnly = true
        Me.colCompanyName.Width = 300
        '
        'colDBName
        '
        Me.colDBName.DataPropertyName = "DBName"
        Me.colDBName.HeaderText = "DBName"
        Me.colDBName.Name = "colDBName"
        Me.colDBName.ReadOnly = true
        Me.colDBName.Visible = false
        '
        'chkbAll
        '
        Me.chkbAll.AutoSize = true
        Me.chkbAll.Checked = true
        Me.chkbAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.chkbAll.Location = New System.Drawing.Point(20, 156)
        Me.chkbAll.Name = "chkbAll"
        Me.chkbAll.Size = New System.Drawing.Size(46, 17)
        Me.chkbAll.TabIndex = 1
        Me.chkbAll.Text = "ALL"
        Me.chkbAll.UseVisualStyleBackColor = true
        '
        'ColSeq
        '
        Me.ColSeq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = true
        Me.ColSeq.TrueValue = ""
        Me.ColSeq.Visible = false
        Me.ColSeq.Width = 30
        '
        'ColBankCode
        '
        Me.ColBankCode.DataPropertyName = "BankCode"
        Me.ColBankCode.HeaderText = "Bank Code"
        Me.ColBankCode.Name = "ColBankCode"
        Me.ColBankCode.ReadOnly = true
        Me.ColBankCode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ColBankName
        '
        Me.ColBankName.DataPropertyName = "BankName"
        Me.ColBankName.HeaderText = "Description"
        Me.ColBankName.Name = "ColBankName"
        Me.ColBankName.ReadOnly = true
        Me.ColBankName.Width = 200
        '
        'Panel_DisplayOption
        '
        Me.Panel_DisplayOption.BackColor = System.Drawing.SystemColors.Control
        Me.Panel_DisplayOption.Controls.Add(Me.GroupBox8)
        Me.Panel_DisplayOption.Controls.Add(Me.GroupBox1)
        Me.Panel_DisplayOption.Location = New System.Drawing.Point(12, 250)
        Me.Panel_DisplayOption.Name = "Panel_DisplayOption"
        Me.Panel_DisplayOption.Size = New System.Drawing.Size(443, 105)
        Me.Panel_DisplayOption.TabIndex = 64
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rdoDamageItems)
        Me.GroupBox8.Controls.Add(Me.rdoNormalItems)
        Me.GroupBox8.Controls.Add(Me.rdoBothType)
        Me.GroupBox8.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(198, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(180, 96)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = false
        Me.GroupBox8.Text = "Item Types"
        '
        'rdoDamageItems
        '
        Me.rdoDamageItems.AutoSize = true
        Me.rdoDamageItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.rdoDamageItems.Location = New System.Drawing.Point(20, 67)
        Me.rdoDamageItems.Name = "rdoDamageItems"
        Me.rdoDamageItems.Size = New System.Drawing.Size(125, 17)
        Me.rdoDamageItems.TabIndex = 2
        Me.rdoDamageItems.TabStop = true
        Me.rdoDamageItems.Text = "Only Damaged Items"
        Me.rdoDamageItems.UseVisualStyleBackColor = true
        '
        'rdoNormalItems
        '
        Me.rdoNormalItems.AutoSize = true
        Me.rdoNormalItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.rdoNormalItems.Location = New System.Drawing.Point(20, 44)
        Me.rdoNormalItems.Name = "rdoNormalItems"
        Me.rdoNormalItems.Size = New System.Drawing.Size(113, 17)
        Me.rdoNormalItems.TabIndex = 1
        Me.rdoNormalItems.TabStop = true
        Me.rdoNormalItems.Text = "Only Normal Items"
        Me.rdoNormalItems.UseVisualStyleBackColor = true
        '
        'rdoBothType
        '
        Me.rdoBothType.AutoSize = true
        Me.rdoBothType.Checked = true
        Me.rdoBothType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.rdoBothType.Location = New System.Drawing.Point(20, 21)
        Me.rdoBothType.Name = "rdoBothType"
        Me.rdoBothType.Size = New System.Drawing.Size(79, 17)
        Me.rdoBothType.TabIndex = 0
        Me.rdoBothType.TabStop = true
        Me.rdoBothType.Text = "Both Types"
        Me.rdoBothType.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSalesValue)
        Me.GroupBox1.Controls.Add(Me.chkQty)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(180, 96)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Column Display"
        '
        'chkSalesValue
        '
        Me.chkSalesValue.AutoSize = true
        Me.chkSalesValue.Checked = true
        Me.chkSalesValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSalesValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.chkSalesValue.Location = New System.Drawing.Point(20, 44)
        Me.chkSalesValue.Name = "chkSalesValue"
        Me.chkSalesValue.Size = New System.Drawing.Size(80, 17)
        Me.chkSalesValue.TabIndex = 1
        Me.chkSalesValue.Text = "Sales Value"
        Me.chkSalesValue.UseVisualStyleBackColor = true
        '
        'chkQty
        '
        Me.chkQty.AutoSize = true
        Me.chkQty.Checked = true
        Me.chkQty.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.chkQty.Location = New System.Drawing.Point(20, 21)
        Me.chkQty.Name = "chkQty"
        Me.chkQty.Size = New System.Drawing.Size(68, 17)
        Me.chkQty.TabIndex = 0
        Me.chkQty.Text = "Quantity"
        Me.chkQty.UseVisualStyleBackColor = true
        '
        'frmRptConsolidate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 14!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(469, 432)
        Me.ControlBox = false
        Me.Controls.Add(Me.Panel_DisplayOption)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.GroupBoxItem)
        Me.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmRptConsolidate"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBoxItem.ResumeLayout(false)
        Me.GroupBoxItem.PerformLayout
        Me.PanelButton.ResumeLayout(false)
        Me.PanelButton.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        CType(Me.dgvCompany,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel_DisplayOption.ResumeLayout(false)
        Me.GroupBox8.ResumeLayout(false)
        Me.GroupBox8.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents GroupBoxItem As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbToItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnToItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtToItemCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbFromItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnFromItemLookup As System.Windows.Forms.Button
    Friend WithEvents txtFromItemCode As System.Windows.Forms.TextBox
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColBankCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBankName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvCompany As System.Windows.Forms.DataGridView
    Friend WithEvents chkbAll As System.Windows.Forms.CheckBox
    Friend WithEvents Panel_DisplayOption As System.Windows.Forms.Panel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDamageItems As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNormalItems As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBothType As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSalesValue As System.Windows.Forms.CheckBox
    Friend WithEvents chkQty As System.Windows.Forms.CheckBox
    Friend WithEvents ChkAll2 As System.Windows.Forms.CheckBox
    Friend WithEvents colSeqComp As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCompID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCompanyName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDBName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
