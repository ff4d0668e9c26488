<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryTransport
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgvTransport_T = New System.Windows.Forms.DataGridView()
        Me.ColCode_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDesc_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddr1_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddr2_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColContact1_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColContact2_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTel_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTaxID_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTaxBranchID_T = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dgvTransport_C = New System.Windows.Forms.DataGridView()
        Me.ColCode_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDesc_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddr1_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddr2_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColContact1_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColContact2_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTel_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTaxID_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTaxBranchID_C = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.dgvTransport_F = New System.Windows.Forms.DataGridView()
        Me.ColCode_F = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDesc_F = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddr1_F = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColAddr2_F = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColContact1_F = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColContact2_F = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTel_F = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTaxID_F = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTaxBranchID_F = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlEntry = New System.Windows.Forms.Panel()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.pnlAddress = New System.Windows.Forms.Panel()
        Me.txtTaxBranchID = New System.Windows.Forms.TextBox()
        Me.labelTaxBranchID = New System.Windows.Forms.Label()
        Me.txtTaxID = New System.Windows.Forms.TextBox()
        Me.labelTaxID = New System.Windows.Forms.Label()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtContact2 = New System.Windows.Forms.TextBox()
        Me.txtContact1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgvTransport_T, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvTransport_C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.dgvTransport_F, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEntry.SuspendLayout()
        Me.pnlAddress.SuspendLayout()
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
        Me.xpcFormName.Size = New System.Drawing.Size(984, 32)
        Me.xpcFormName.TabIndex = 8
        Me.xpcFormName.Text = "Transport Entry"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(960, 267)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgvTransport_T)
        Me.TabPage1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(952, 235)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "บริษัทขนส่ง"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgvTransport_T
        '
        Me.dgvTransport_T.AllowUserToAddRows = False
        Me.dgvTransport_T.AllowUserToDeleteRows = False
        Me.dgvTransport_T.AllowUserToOrderColumns = True
        Me.dgvTransport_T.AllowUserToResizeRows = False
        Me.dgvTransport_T.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvTransport_T.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTransport_T.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCode_T, Me.ColDesc_T, Me.ColAddr1_T, Me.ColAddr2_T, Me.ColContact1_T, Me.ColContact2_T, Me.ColTel_T, Me.ColTaxID_T, Me.ColTaxBranchID_T})
        Me.dgvTransport_T.Location = New System.Drawing.Point(6, 6)
        Me.dgvTransport_T.MultiSelect = False
        Me.dgvTransport_T.Name = "dgvTransport_T"
        Me.dgvTransport_T.ReadOnly = True
        Me.dgvTransport_T.RowHeadersVisible = False
        Me.dgvTransport_T.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTransport_T.Size = New System.Drawing.Size(940, 223)
        Me.dgvTransport_T.TabIndex = 0
        '
        'ColCode_T
        '
        Me.ColCode_T.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCode_T.DataPropertyName = "Code"
        Me.ColCode_T.HeaderText = "Code"
        Me.ColCode_T.Name = "ColCode_T"
        Me.ColCode_T.ReadOnly = True
        Me.ColCode_T.Width = 60
        '
        'ColDesc_T
        '
        Me.ColDesc_T.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDesc_T.DataPropertyName = "Description"
        Me.ColDesc_T.HeaderText = "Description"
        Me.ColDesc_T.Name = "ColDesc_T"
        Me.ColDesc_T.ReadOnly = True
        Me.ColDesc_T.Width = 92
        '
        'ColAddr1_T
        '
        Me.ColAddr1_T.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAddr1_T.DataPropertyName = "Addr1"
        Me.ColAddr1_T.HeaderText = "Address"
        Me.ColAddr1_T.Name = "ColAddr1_T"
        Me.ColAddr1_T.ReadOnly = True
        Me.ColAddr1_T.Width = 75
        '
        'ColAddr2_T
        '
        Me.ColAddr2_T.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAddr2_T.DataPropertyName = "Addr2"
        Me.ColAddr2_T.HeaderText = "Address2"
        Me.ColAddr2_T.Name = "ColAddr2_T"
        Me.ColAddr2_T.ReadOnly = True
        Me.ColAddr2_T.Visible = False
        '
        'ColContact1_T
        '
        Me.ColContact1_T.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColContact1_T.DataPropertyName = "Contact1"
        Me.ColContact1_T.HeaderText = "Contact"
        Me.ColContact1_T.Name = "ColContact1_T"
        Me.ColContact1_T.ReadOnly = True
        Me.ColContact1_T.Width = 75
        '
        'ColContact2_T
        '
        Me.ColContact2_T.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColContact2_T.DataPropertyName = "Contact2"
        Me.ColContact2_T.HeaderText = "Contact2"
        Me.ColContact2_T.Name = "ColContact2_T"
        Me.ColContact2_T.ReadOnly = True
        Me.ColContact2_T.Visible = False
        '
        'ColTel_T
        '
        Me.ColTel_T.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTel_T.DataPropertyName = "Tel"
        Me.ColTel_T.HeaderText = "Tel"
        Me.ColTel_T.Name = "ColTel_T"
        Me.ColTel_T.ReadOnly = True
        Me.ColTel_T.Width = 49
        '
        'ColTaxID_T
        '
        Me.ColTaxID_T.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTaxID_T.DataPropertyName = "TaxID"
        Me.ColTaxID_T.HeaderText = "TaxID"
        Me.ColTaxID_T.Name = "ColTaxID_T"
        Me.ColTaxID_T.ReadOnly = True
        Me.ColTaxID_T.Width = 64
        '
        'ColTaxBranchID_T
        '
        Me.ColTaxBranchID_T.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTaxBranchID_T.DataPropertyName = "TaxBranchID"
        Me.ColTaxBranchID_T.HeaderText = "TaxBranchID"
        Me.ColTaxBranchID_T.Name = "ColTaxBranchID_T"
        Me.ColTaxBranchID_T.ReadOnly = True
        Me.ColTaxBranchID_T.Width = 101
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dgvTransport_C)
        Me.TabPage2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(952, 235)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ประเภทรถ"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgvTransport_C
        '
        Me.dgvTransport_C.AllowUserToAddRows = False
        Me.dgvTransport_C.AllowUserToDeleteRows = False
        Me.dgvTransport_C.AllowUserToOrderColumns = True
        Me.dgvTransport_C.AllowUserToResizeRows = False
        Me.dgvTransport_C.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvTransport_C.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTransport_C.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCode_C, Me.ColDesc_C, Me.ColAddr1_C, Me.ColAddr2_C, Me.ColContact1_C, Me.ColContact2_C, Me.ColTel_C, Me.ColTaxID_C, Me.ColTaxBranchID_C})
        Me.dgvTransport_C.Location = New System.Drawing.Point(6, 6)
        Me.dgvTransport_C.MultiSelect = False
        Me.dgvTransport_C.Name = "dgvTransport_C"
        Me.dgvTransport_C.ReadOnly = True
        Me.dgvTransport_C.RowHeadersVisible = False
        Me.dgvTransport_C.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTransport_C.Size = New System.Drawing.Size(940, 223)
        Me.dgvTransport_C.TabIndex = 1
        '
        'ColCode_C
        '
        Me.ColCode_C.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCode_C.DataPropertyName = "Code"
        Me.ColCode_C.HeaderText = "Code"
        Me.ColCode_C.Name = "ColCode_C"
        Me.ColCode_C.ReadOnly = True
        Me.ColCode_C.Width = 60
        '
        'ColDesc_C
        '
        Me.ColDesc_C.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDesc_C.DataPropertyName = "Description"
        Me.ColDesc_C.HeaderText = "Description"
        Me.ColDesc_C.Name = "ColDesc_C"
        Me.ColDesc_C.ReadOnly = True
        Me.ColDesc_C.Width = 92
        '
        'ColAddr1_C
        '
        Me.ColAddr1_C.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAddr1_C.DataPropertyName = "Addr1"
        Me.ColAddr1_C.HeaderText = "Address"
        Me.ColAddr1_C.Name = "ColAddr1_C"
        Me.ColAddr1_C.ReadOnly = True
        Me.ColAddr1_C.Visible = False
        '
        'ColAddr2_C
        '
        Me.ColAddr2_C.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAddr2_C.DataPropertyName = "Addr2"
        Me.ColAddr2_C.HeaderText = "Address2"
        Me.ColAddr2_C.Name = "ColAddr2_C"
        Me.ColAddr2_C.ReadOnly = True
        Me.ColAddr2_C.Visible = False
        '
        'ColContact1_C
        '
        Me.ColContact1_C.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColContact1_C.DataPropertyName = "Contact1"
        Me.ColContact1_C.HeaderText = "Contact"
        Me.ColContact1_C.Name = "ColContact1_C"
        Me.ColContact1_C.ReadOnly = True
        Me.ColContact1_C.Visible = False
        '
        'ColContact2_C
        '
        Me.ColContact2_C.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColContact2_C.DataPropertyName = "Contact2"
        Me.ColContact2_C.HeaderText = "Contact2"
        Me.ColContact2_C.Name = "ColContact2_C"
        Me.ColContact2_C.ReadOnly = True
        Me.ColContact2_C.Visible = False
        '
        'ColTel_C
        '
        Me.ColTel_C.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTel_C.DataPropertyName = "Tel"
        Me.ColTel_C.HeaderText = "Tel"
        Me.ColTel_C.Name = "ColTel_C"
        Me.ColTel_C.ReadOnly = True
        Me.ColTel_C.Visible = False
        '
        'ColTaxID_C
        '
        Me.ColTaxID_C.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTaxID_C.DataPropertyName = "TaxID"
        Me.ColTaxID_C.HeaderText = "TaxID"
        Me.ColTaxID_C.Name = "ColTaxID_C"
        Me.ColTaxID_C.ReadOnly = True
        Me.ColTaxID_C.Visible = False
        '
        'ColTaxBranchID_C
        '
        Me.ColTaxBranchID_C.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTaxBranchID_C.DataPropertyName = "TaxBranchID"
        Me.ColTaxBranchID_C.HeaderText = "TaxBranchID"
        Me.ColTaxBranchID_C.Name = "ColTaxBranchID_C"
        Me.ColTaxBranchID_C.ReadOnly = True
        Me.ColTaxBranchID_C.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.dgvTransport_F)
        Me.TabPage3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabPage3.Location = New System.Drawing.Point(4, 28)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(952, 235)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "โรงงาน"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'dgvTransport_F
        '
        Me.dgvTransport_F.AllowUserToAddRows = False
        Me.dgvTransport_F.AllowUserToDeleteRows = False
        Me.dgvTransport_F.AllowUserToOrderColumns = True
        Me.dgvTransport_F.AllowUserToResizeRows = False
        Me.dgvTransport_F.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvTransport_F.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTransport_F.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCode_F, Me.ColDesc_F, Me.ColAddr1_F, Me.ColAddr2_F, Me.ColContact1_F, Me.ColContact2_F, Me.ColTel_F, Me.ColTaxID_F, Me.ColTaxBranchID_F})
        Me.dgvTransport_F.Location = New System.Drawing.Point(6, 6)
        Me.dgvTransport_F.MultiSelect = False
        Me.dgvTransport_F.Name = "dgvTransport_F"
        Me.dgvTransport_F.ReadOnly = True
        Me.dgvTransport_F.RowHeadersVisible = False
        Me.dgvTransport_F.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTransport_F.Size = New System.Drawing.Size(940, 223)
        Me.dgvTransport_F.TabIndex = 1
        '
        'ColCode_F
        '
        Me.ColCode_F.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColCode_F.DataPropertyName = "Code"
        Me.ColCode_F.HeaderText = "Code"
        Me.ColCode_F.Name = "ColCode_F"
        Me.ColCode_F.ReadOnly = True
        Me.ColCode_F.Width = 60
        '
        'ColDesc_F
        '
        Me.ColDesc_F.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDesc_F.DataPropertyName = "Description"
        Me.ColDesc_F.HeaderText = "Description"
        Me.ColDesc_F.Name = "ColDesc_F"
        Me.ColDesc_F.ReadOnly = True
        Me.ColDesc_F.Width = 92
        '
        'ColAddr1_F
        '
        Me.ColAddr1_F.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAddr1_F.DataPropertyName = "Addr1"
        Me.ColAddr1_F.HeaderText = "Address"
        Me.ColAddr1_F.Name = "ColAddr1_F"
        Me.ColAddr1_F.ReadOnly = True
        Me.ColAddr1_F.Width = 75
        '
        'ColAddr2_F
        '
        Me.ColAddr2_F.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColAddr2_F.DataPropertyName = "Addr2"
        Me.ColAddr2_F.HeaderText = "Address2"
        Me.ColAddr2_F.Name = "ColAddr2_F"
        Me.ColAddr2_F.ReadOnly = True
        Me.ColAddr2_F.Visible = False
        '
        'ColContact1_F
        '
        Me.ColContact1_F.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColContact1_F.DataPropertyName = "Contact1"
        Me.ColContact1_F.HeaderText = "Contact"
        Me.ColContact1_F.Name = "ColContact1_F"
        Me.ColContact1_F.ReadOnly = True
        Me.ColContact1_F.Width = 75
        '
        'ColContact2_F
        '
        Me.ColContact2_F.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColContact2_F.DataPropertyName = "Contact2"
        Me.ColContact2_F.HeaderText = "Contact2"
        Me.ColContact2_F.Name = "ColContact2_F"
        Me.ColContact2_F.ReadOnly = True
        Me.ColContact2_F.Visible = False
        '
        'ColTel_F
        '
        Me.ColTel_F.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTel_F.DataPropertyName = "Tel"
        Me.ColTel_F.HeaderText = "Tel"
        Me.ColTel_F.Name = "ColTel_F"
        Me.ColTel_F.ReadOnly = True
        Me.ColTel_F.Width = 49
        '
        'ColTaxID_F
        '
        Me.ColTaxID_F.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTaxID_F.DataPropertyName = "TaxID"
        Me.ColTaxID_F.HeaderText = "TaxID"
        Me.ColTaxID_F.Name = "ColTaxID_F"
        Me.ColTaxID_F.ReadOnly = True
        Me.ColTaxID_F.Width = 64
        '
        'ColTaxBranchID_F
        '
        Me.ColTaxBranchID_F.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTaxBranchID_F.DataPropertyName = "TaxBranchID"
        Me.ColTaxBranchID_F.HeaderText = "TaxBranchID"
        Me.ColTaxBranchID_F.Name = "ColTaxBranchID_F"
        Me.ColTaxBranchID_F.ReadOnly = True
        Me.ColTaxBranchID_F.Width = 101
        '
        'pnlEntry
        '
        Me.pnlEntry.Controls.Add(Me.txtType)
        Me.pnlEntry.Controls.Add(Me.btnDelete)
        Me.pnlEntry.Controls.Add(Me.btnSave)
        Me.pnlEntry.Controls.Add(Me.btnNew)
        Me.pnlEntry.Controls.Add(Me.pnlAddress)
        Me.pnlEntry.Controls.Add(Me.txtDescription)
        Me.pnlEntry.Controls.Add(Me.Label1)
        Me.pnlEntry.Controls.Add(Me.txtCode)
        Me.pnlEntry.Controls.Add(Me.Label32)
        Me.pnlEntry.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlEntry.Location = New System.Drawing.Point(0, 311)
        Me.pnlEntry.Name = "pnlEntry"
        Me.pnlEntry.Size = New System.Drawing.Size(984, 250)
        Me.pnlEntry.TabIndex = 11
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtType.Location = New System.Drawing.Point(306, 10)
        Me.txtType.MaxLength = 10
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(100, 22)
        Me.txtType.TabIndex = 32
        Me.txtType.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(862, 5)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(100, 30)
        Me.btnDelete.TabIndex = 31
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(756, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 30
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNew.Location = New System.Drawing.Point(650, 5)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(100, 30)
        Me.btnNew.TabIndex = 29
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'pnlAddress
        '
        Me.pnlAddress.Controls.Add(Me.txtTaxBranchID)
        Me.pnlAddress.Controls.Add(Me.labelTaxBranchID)
        Me.pnlAddress.Controls.Add(Me.txtTaxID)
        Me.pnlAddress.Controls.Add(Me.labelTaxID)
        Me.pnlAddress.Controls.Add(Me.txtTel)
        Me.pnlAddress.Controls.Add(Me.Label6)
        Me.pnlAddress.Controls.Add(Me.txtContact2)
        Me.pnlAddress.Controls.Add(Me.txtContact1)
        Me.pnlAddress.Controls.Add(Me.Label4)
        Me.pnlAddress.Controls.Add(Me.txtAddress2)
        Me.pnlAddress.Controls.Add(Me.txtAddress1)
        Me.pnlAddress.Controls.Add(Me.Label2)
        Me.pnlAddress.Location = New System.Drawing.Point(12, 66)
        Me.pnlAddress.Name = "pnlAddress"
        Me.pnlAddress.Size = New System.Drawing.Size(960, 192)
        Me.pnlAddress.TabIndex = 28
        '
        'txtTaxBranchID
        '
        Me.txtTaxBranchID.Location = New System.Drawing.Point(444, 87)
        Me.txtTaxBranchID.MaxLength = 5
        Me.txtTaxBranchID.Name = "txtTaxBranchID"
        Me.txtTaxBranchID.Size = New System.Drawing.Size(80, 22)
        Me.txtTaxBranchID.TabIndex = 42
        '
        'labelTaxBranchID
        '
        Me.labelTaxBranchID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labelTaxBranchID.Location = New System.Drawing.Point(320, 89)
        Me.labelTaxBranchID.Name = "labelTaxBranchID"
        Me.labelTaxBranchID.Size = New System.Drawing.Size(118, 16)
        Me.labelTaxBranchID.TabIndex = 41
        Me.labelTaxBranchID.Text = "(Tax) Branch ID :"
        Me.labelTaxBranchID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTaxID
        '
        Me.txtTaxID.Location = New System.Drawing.Point(188, 87)
        Me.txtTaxID.MaxLength = 13
        Me.txtTaxID.Name = "txtTaxID"
        Me.txtTaxID.Size = New System.Drawing.Size(120, 22)
        Me.txtTaxID.TabIndex = 40
        '
        'labelTaxID
        '
        Me.labelTaxID.Location = New System.Drawing.Point(10, 89)
        Me.labelTaxID.Name = "labelTaxID"
        Me.labelTaxID.Size = New System.Drawing.Size(172, 16)
        Me.labelTaxID.TabIndex = 39
        Me.labelTaxID.Text = "Tax ID :"
        Me.labelTaxID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(188, 59)
        Me.txtTel.MaxLength = 30
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(250, 22)
        Me.txtTel.TabIndex = 38
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(68, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(114, 25)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Tel :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtContact2
        '
        Me.txtContact2.Enabled = False
        Me.txtContact2.Location = New System.Drawing.Point(494, 31)
        Me.txtContact2.MaxLength = 50
        Me.txtContact2.Name = "txtContact2"
        Me.txtContact2.Size = New System.Drawing.Size(300, 22)
        Me.txtContact2.TabIndex = 36
        Me.txtContact2.Visible = False
        '
        'txtContact1
        '
        Me.txtContact1.Location = New System.Drawing.Point(188, 31)
        Me.txtContact1.MaxLength = 50
        Me.txtContact1.Name = "txtContact1"
        Me.txtContact1.Size = New System.Drawing.Size(300, 22)
        Me.txtContact1.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(68, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 25)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Contact :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddress2
        '
        Me.txtAddress2.Enabled = False
        Me.txtAddress2.Location = New System.Drawing.Point(694, 3)
        Me.txtAddress2.MaxLength = 100
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(500, 22)
        Me.txtAddress2.TabIndex = 32
        Me.txtAddress2.Visible = False
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(188, 3)
        Me.txtAddress1.MaxLength = 100
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(500, 22)
        Me.txtAddress1.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(68, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 25)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Address :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDescription.Location = New System.Drawing.Point(200, 38)
        Me.txtDescription.MaxLength = 100
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(400, 22)
        Me.txtDescription.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(80, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 25)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Description :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCode.Location = New System.Drawing.Point(200, 10)
        Me.txtCode.MaxLength = 10
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(100, 22)
        Me.txtCode.TabIndex = 25
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(80, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(114, 25)
        Me.Label32.TabIndex = 24
        Me.Label32.Text = "Code :"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmEntryTransport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.pnlEntry)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "frmEntryTransport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgvTransport_T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgvTransport_C, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.dgvTransport_F, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEntry.ResumeLayout(False)
        Me.pnlEntry.PerformLayout()
        Me.pnlAddress.ResumeLayout(False)
        Me.pnlAddress.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents dgvTransport_T As System.Windows.Forms.DataGridView
    Friend WithEvents pnlEntry As System.Windows.Forms.Panel
    Friend WithEvents pnlAddress As System.Windows.Forms.Panel
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtContact2 As System.Windows.Forms.TextBox
    Friend WithEvents txtContact1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTaxBranchID As System.Windows.Forms.TextBox
    Friend WithEvents labelTaxBranchID As System.Windows.Forms.Label
    Friend WithEvents txtTaxID As System.Windows.Forms.TextBox
    Friend WithEvents labelTaxID As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents dgvTransport_C As System.Windows.Forms.DataGridView
    Friend WithEvents dgvTransport_F As System.Windows.Forms.DataGridView
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents ColCode_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDesc_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAddr1_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAddr2_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColContact1_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColContact2_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTel_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTaxID_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTaxBranchID_T As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCode_C As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDesc_C As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAddr1_C As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAddr2_C As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColContact1_C As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColContact2_C As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTel_C As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTaxID_C As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTaxBranchID_C As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCode_F As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDesc_F As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAddr1_F As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAddr2_F As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColContact1_F As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColContact2_F As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTel_F As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTaxID_F As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTaxBranchID_F As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
