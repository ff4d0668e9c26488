<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryBranch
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntryBranch))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSave = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.cboCompany = New System.Windows.Forms.ComboBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabAddress = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTaxID = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTaxBranchID = New System.Windows.Forms.TextBox
        Me.txtLinkMap = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtWebSite = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAddress1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtAddress2 = New System.Windows.Forms.TextBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.txtLongitude = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLatitude = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtPerson4 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPerson3 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPerson2 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPerson1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TabPageSales = New System.Windows.Forms.TabPage
        Me.dgSales = New System.Windows.Forms.DataGridView
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSalesName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVanNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtBranchName = New System.Windows.Forms.TextBox
        Me.txtBranchCode = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabAddress.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPageSales.SuspendLayout()
        CType(Me.dgSales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(12, 377)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 32)
        Me.btnSave.TabIndex = 1
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.cboCompany)
        Me.Panel2.Controls.Add(Me.TabControl1)
        Me.Panel2.Controls.Add(Me.txtBranchName)
        Me.Panel2.Controls.Add(Me.txtBranchCode)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(12, 36)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(670, 335)
        Me.Panel2.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.Enabled = False
        Me.Label16.Location = New System.Drawing.Point(219, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 13)
        Me.Label16.TabIndex = 40
        Me.Label16.Text = "Company"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.Visible = False
        '
        'cboCompany
        '
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompany.Enabled = False
        Me.cboCompany.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboCompany.FormattingEnabled = True
        Me.cboCompany.Location = New System.Drawing.Point(305, 3)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Size = New System.Drawing.Size(300, 21)
        Me.cboCompany.TabIndex = 39
        Me.cboCompany.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabAddress)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPageSales)
        Me.TabControl1.Location = New System.Drawing.Point(3, 96)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(662, 234)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 38
        '
        'TabAddress
        '
        Me.TabAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabAddress.Controls.Add(Me.Label2)
        Me.TabAddress.Controls.Add(Me.txtTaxID)
        Me.TabAddress.Controls.Add(Me.Label8)
        Me.TabAddress.Controls.Add(Me.txtTaxBranchID)
        Me.TabAddress.Controls.Add(Me.txtLinkMap)
        Me.TabAddress.Controls.Add(Me.Label15)
        Me.TabAddress.Controls.Add(Me.txtWebSite)
        Me.TabAddress.Controls.Add(Me.Label7)
        Me.TabAddress.Controls.Add(Me.txtAddress1)
        Me.TabAddress.Controls.Add(Me.Label3)
        Me.TabAddress.Controls.Add(Me.Label9)
        Me.TabAddress.Controls.Add(Me.txtAddress2)
        Me.TabAddress.Controls.Add(Me.txtTel)
        Me.TabAddress.Controls.Add(Me.txtLongitude)
        Me.TabAddress.Controls.Add(Me.Label1)
        Me.TabAddress.Controls.Add(Me.txtLatitude)
        Me.TabAddress.Controls.Add(Me.Label10)
        Me.TabAddress.Controls.Add(Me.Label6)
        Me.TabAddress.Controls.Add(Me.txtFax)
        Me.TabAddress.Location = New System.Drawing.Point(4, 25)
        Me.TabAddress.Name = "TabAddress"
        Me.TabAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAddress.Size = New System.Drawing.Size(654, 205)
        Me.TabAddress.TabIndex = 0
        Me.TabAddress.Text = "Address"
        Me.TabAddress.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(1, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 16)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Tax ID :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTaxID
        '
        Me.txtTaxID.Location = New System.Drawing.Point(120, 85)
        Me.txtTaxID.MaxLength = 13
        Me.txtTaxID.Name = "txtTaxID"
        Me.txtTaxID.Size = New System.Drawing.Size(100, 21)
        Me.txtTaxID.TabIndex = 40
        Me.txtTaxID.Text = "txtTaxID"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(238, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 16)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "(Tax) Branch ID :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTaxBranchID
        '
        Me.txtTaxBranchID.Location = New System.Drawing.Point(361, 85)
        Me.txtTaxBranchID.MaxLength = 5
        Me.txtTaxBranchID.Name = "txtTaxBranchID"
        Me.txtTaxBranchID.Size = New System.Drawing.Size(51, 21)
        Me.txtTaxBranchID.TabIndex = 38
        Me.txtTaxBranchID.Text = "txtTaxBranchID"
        '
        'txtLinkMap
        '
        Me.txtLinkMap.Location = New System.Drawing.Point(120, 166)
        Me.txtLinkMap.MaxLength = 30
        Me.txtLinkMap.Name = "txtLinkMap"
        Me.txtLinkMap.Size = New System.Drawing.Size(212, 21)
        Me.txtLinkMap.TabIndex = 36
        Me.txtLinkMap.Text = "txtLinkMap"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(44, 167)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(73, 16)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "URL for Map :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebSite
        '
        Me.txtWebSite.Location = New System.Drawing.Point(120, 139)
        Me.txtWebSite.MaxLength = 30
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(190, 21)
        Me.txtWebSite.TabIndex = 34
        Me.txtWebSite.Text = "txtWebSite"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(23, 140)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Web Site :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddress1
        '
        Me.txtAddress1.BackColor = System.Drawing.Color.Pink
        Me.txtAddress1.Location = New System.Drawing.Point(120, 6)
        Me.txtAddress1.MaxLength = 120
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(486, 21)
        Me.txtAddress1.TabIndex = 2
        Me.txtAddress1.Text = "txtAddress1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(47, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Address :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(42, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 16)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Latitude :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(120, 32)
        Me.txtAddress2.MaxLength = 100
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(486, 21)
        Me.txtAddress2.TabIndex = 3
        Me.txtAddress2.Text = "txtAddress2"
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(120, 58)
        Me.txtTel.MaxLength = 20
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(144, 21)
        Me.txtTel.TabIndex = 4
        Me.txtTel.Text = "txtTel"
        '
        'txtLongitude
        '
        Me.txtLongitude.Location = New System.Drawing.Point(361, 112)
        Me.txtLongitude.MaxLength = 30
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.Size = New System.Drawing.Size(144, 21)
        Me.txtLongitude.TabIndex = 32
        Me.txtLongitude.Text = "txtLongitude"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(47, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Telephone :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLatitude
        '
        Me.txtLatitude.Location = New System.Drawing.Point(120, 112)
        Me.txtLatitude.MaxLength = 30
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.Size = New System.Drawing.Size(144, 21)
        Me.txtLatitude.TabIndex = 30
        Me.txtLatitude.Text = "txtLatitude"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(286, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 16)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Longitude :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(286, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 16)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Fax :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(361, 58)
        Me.txtFax.MaxLength = 20
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(144, 21)
        Me.txtFax.TabIndex = 5
        Me.txtFax.Text = "txtFax"
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.txtPerson4)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.txtPerson3)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.txtPerson2)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.txtPerson1)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(654, 205)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Temporary Address"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtPerson4
        '
        Me.txtPerson4.Location = New System.Drawing.Point(120, 98)
        Me.txtPerson4.MaxLength = 5
        Me.txtPerson4.Name = "txtPerson4"
        Me.txtPerson4.Size = New System.Drawing.Size(52, 21)
        Me.txtPerson4.TabIndex = 40
        Me.txtPerson4.Text = "txtPerson4"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(16, 99)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(98, 16)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "(Tax) Branch ID :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPerson3
        '
        Me.txtPerson3.Location = New System.Drawing.Point(120, 72)
        Me.txtPerson3.MaxLength = 13
        Me.txtPerson3.Name = "txtPerson3"
        Me.txtPerson3.Size = New System.Drawing.Size(100, 21)
        Me.txtPerson3.TabIndex = 38
        Me.txtPerson3.Text = "txtPerson3"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(16, 73)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 16)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "Tax ID :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPerson2
        '
        Me.txtPerson2.Location = New System.Drawing.Point(120, 46)
        Me.txtPerson2.MaxLength = 150
        Me.txtPerson2.Name = "txtPerson2"
        Me.txtPerson2.Size = New System.Drawing.Size(500, 21)
        Me.txtPerson2.TabIndex = 36
        Me.txtPerson2.Text = "txtPerson2"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(16, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 16)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Address :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPerson1
        '
        Me.txtPerson1.Location = New System.Drawing.Point(120, 20)
        Me.txtPerson1.MaxLength = 80
        Me.txtPerson1.Name = "txtPerson1"
        Me.txtPerson1.Size = New System.Drawing.Size(300, 21)
        Me.txtPerson1.TabIndex = 34
        Me.txtPerson1.Text = "txtPerson1"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(16, 21)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 16)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Name :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageSales
        '
        Me.TabPageSales.Controls.Add(Me.dgSales)
        Me.TabPageSales.Location = New System.Drawing.Point(4, 25)
        Me.TabPageSales.Name = "TabPageSales"
        Me.TabPageSales.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSales.Size = New System.Drawing.Size(654, 205)
        Me.TabPageSales.TabIndex = 3
        Me.TabPageSales.Text = "View Salesman"
        Me.TabPageSales.UseVisualStyleBackColor = True
        '
        'dgSales
        '
        Me.dgSales.AllowUserToAddRows = False
        Me.dgSales.AllowUserToDeleteRows = False
        Me.dgSales.AllowUserToOrderColumns = True
        Me.dgSales.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSales.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesNo, Me.ColSalesName, Me.ColVanNo})
        Me.dgSales.Location = New System.Drawing.Point(6, 6)
        Me.dgSales.Name = "dgSales"
        Me.dgSales.RowHeadersVisible = False
        Me.dgSales.RowHeadersWidth = 30
        Me.dgSales.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSales.Size = New System.Drawing.Size(585, 197)
        Me.dgSales.TabIndex = 0
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman Code"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        Me.ColSalesNo.Width = 120
        '
        'ColSalesName
        '
        Me.ColSalesName.DataPropertyName = "SalesName"
        Me.ColSalesName.HeaderText = "Salesman Name"
        Me.ColSalesName.Name = "ColSalesName"
        Me.ColSalesName.ReadOnly = True
        Me.ColSalesName.Width = 200
        '
        'ColVanNo
        '
        Me.ColVanNo.DataPropertyName = "VanNo"
        Me.ColVanNo.HeaderText = "Van"
        Me.ColVanNo.Name = "ColVanNo"
        Me.ColVanNo.ReadOnly = True
        '
        'txtBranchName
        '
        Me.txtBranchName.BackColor = System.Drawing.Color.Pink
        Me.txtBranchName.Location = New System.Drawing.Point(100, 56)
        Me.txtBranchName.MaxLength = 50
        Me.txtBranchName.Name = "txtBranchName"
        Me.txtBranchName.Size = New System.Drawing.Size(300, 21)
        Me.txtBranchName.TabIndex = 1
        Me.txtBranchName.Text = "txtBranchName"
        '
        'txtBranchCode
        '
        Me.txtBranchCode.BackColor = System.Drawing.Color.Pink
        Me.txtBranchCode.Location = New System.Drawing.Point(100, 30)
        Me.txtBranchCode.MaxLength = 5
        Me.txtBranchCode.Name = "txtBranchCode"
        Me.txtBranchCode.Size = New System.Drawing.Size(60, 21)
        Me.txtBranchCode.TabIndex = 0
        Me.txtBranchCode.Text = "txtBranchCode"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Branch Name :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Branch Code :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(106, 377)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.LimeGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.DarkGreen
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(694, 30)
        Me.XpCaption1.TabIndex = 7
        Me.XpCaption1.Text = "Branch"
        '
        'frmEntryBranch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 421)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntryBranch"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabAddress.ResumeLayout(False)
        Me.TabAddress.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPageSales.ResumeLayout(False)
        CType(Me.dgSales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtBranchName As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLongitude As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLatitude As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPerson2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPerson1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabAddress As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtPerson4 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPerson3 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabPageSales As System.Windows.Forms.TabPage
    Friend WithEvents dgSales As System.Windows.Forms.DataGridView
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboCompany As System.Windows.Forms.ComboBox
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTaxBranchID As System.Windows.Forms.TextBox
    Friend WithEvents txtLinkMap As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVanNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTaxID As System.Windows.Forms.TextBox
End Class
