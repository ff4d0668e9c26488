<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptSaleOrderByItem_New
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
        Me.GroupBoxDate = New System.Windows.Forms.GroupBox
        Me.pnlDisplayTypeGroupby = New System.Windows.Forms.Panel
        Me.rdoDisplayByCustomer = New System.Windows.Forms.RadioButton
        Me.rdoDisplayByShopType = New System.Windows.Forms.RadioButton
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtGMCode = New System.Windows.Forms.TextBox
        Me.lbGMgrCode = New System.Windows.Forms.Label
        Me.btnSearchGM = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.lbMgr = New System.Windows.Forms.Label
        Me.btnSearchMGR = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.lbSup = New System.Windows.Forms.Label
        Me.btnSearchSup = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.lbSalesCode = New System.Windows.Forms.Label
        Me.btnSearchSales = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.pnlGroupBy = New System.Windows.Forms.Panel
        Me.chbGroupByAmphurByProvince = New System.Windows.Forms.CheckBox
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rdoIncludingCR = New System.Windows.Forms.RadioButton
        Me.rdoExcludingCR = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chbIncludeTempBill = New System.Windows.Forms.CheckBox
        Me.gbCustomer = New System.Windows.Forms.GroupBox
        Me.lbCustomer = New System.Windows.Forms.Label
        Me.cmbProvince = New System.Windows.Forms.ComboBox
        Me.cmbAmphur = New System.Windows.Forms.ComboBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.btnSearchCust = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmbClass = New System.Windows.Forms.ComboBox
        Me.cmbCate = New System.Windows.Forms.ComboBox
        Me.lbItem = New System.Windows.Forms.Label
        Me.btnSearchItem = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lbShopType = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.btnShopType = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txtranchNo = New System.Windows.Forms.TextBox
        Me.lbBranchCode = New System.Windows.Forms.Label
        Me.btnSearchBranch = New System.Windows.Forms.Button
        Me.pnlApproved = New System.Windows.Forms.Panel
        Me.chbApproved = New System.Windows.Forms.CheckBox
        Me.GroupBoxDate.SuspendLayout()
        Me.pnlDisplayTypeGroupby.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlGroupBy.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.gbCustomer.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.pnlApproved.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(755, 37)
        Me.XpCaption1.TabIndex = 10
        Me.XpCaption1.Text = "Summary Sales Order Report"
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Controls.Add(Me.pnlDisplayTypeGroupby)
        Me.GroupBoxDate.Controls.Add(Me.DTPToDate)
        Me.GroupBoxDate.Controls.Add(Me.DTPFromDate)
        Me.GroupBoxDate.Controls.Add(Me.Label2)
        Me.GroupBoxDate.Controls.Add(Me.Label1)
        Me.GroupBoxDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxDate.Location = New System.Drawing.Point(12, 43)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(362, 80)
        Me.GroupBoxDate.TabIndex = 11
        Me.GroupBoxDate.TabStop = False
        Me.GroupBoxDate.Text = "Date"
        '
        'pnlDisplayTypeGroupby
        '
        Me.pnlDisplayTypeGroupby.Controls.Add(Me.rdoDisplayByCustomer)
        Me.pnlDisplayTypeGroupby.Controls.Add(Me.rdoDisplayByShopType)
        Me.pnlDisplayTypeGroupby.Location = New System.Drawing.Point(217, 16)
        Me.pnlDisplayTypeGroupby.Name = "pnlDisplayTypeGroupby"
        Me.pnlDisplayTypeGroupby.Size = New System.Drawing.Size(141, 54)
        Me.pnlDisplayTypeGroupby.TabIndex = 5
        '
        'rdoDisplayByCustomer
        '
        Me.rdoDisplayByCustomer.AutoSize = True
        Me.rdoDisplayByCustomer.Checked = True
        Me.rdoDisplayByCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoDisplayByCustomer.Location = New System.Drawing.Point(6, 6)
        Me.rdoDisplayByCustomer.Name = "rdoDisplayByCustomer"
        Me.rdoDisplayByCustomer.Size = New System.Drawing.Size(134, 17)
        Me.rdoDisplayByCustomer.TabIndex = 30
        Me.rdoDisplayByCustomer.TabStop = True
        Me.rdoDisplayByCustomer.Text = "Group by Customer"
        Me.rdoDisplayByCustomer.UseVisualStyleBackColor = True
        '
        'rdoDisplayByShopType
        '
        Me.rdoDisplayByShopType.AutoSize = True
        Me.rdoDisplayByShopType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoDisplayByShopType.Location = New System.Drawing.Point(7, 29)
        Me.rdoDisplayByShopType.Name = "rdoDisplayByShopType"
        Me.rdoDisplayByShopType.Size = New System.Drawing.Size(133, 17)
        Me.rdoDisplayByShopType.TabIndex = 29
        Me.rdoDisplayByShopType.Text = "Group by Shoptype"
        Me.rdoDisplayByShopType.UseVisualStyleBackColor = True
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPToDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(70, 46)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(145, 22)
        Me.DTPToDate.TabIndex = 4
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPFromDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(70, 18)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(145, 22)
        Me.DTPFromDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtGMCode)
        Me.GroupBox1.Controls.Add(Me.lbGMgrCode)
        Me.GroupBox1.Controls.Add(Me.btnSearchGM)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 129)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General Manager"
        Me.GroupBox1.UseCompatibleTextRendering = True
        '
        'txtGMCode
        '
        Me.txtGMCode.Location = New System.Drawing.Point(53, 83)
        Me.txtGMCode.Name = "txtGMCode"
        Me.txtGMCode.Size = New System.Drawing.Size(82, 21)
        Me.txtGMCode.TabIndex = 8
        Me.txtGMCode.Text = "txtGMCode"
        Me.txtGMCode.Visible = False
        '
        'lbGMgrCode
        '
        Me.lbGMgrCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbGMgrCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbGMgrCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbGMgrCode.Location = New System.Drawing.Point(53, 18)
        Me.lbGMgrCode.Name = "lbGMgrCode"
        Me.lbGMgrCode.Size = New System.Drawing.Size(303, 51)
        Me.lbGMgrCode.TabIndex = 7
        Me.lbGMgrCode.Text = "lbGMgrCode"
        '
        'btnSearchGM
        '
        Me.btnSearchGM.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchGM.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchGM.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchGM.Name = "btnSearchGM"
        Me.btnSearchGM.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchGM.TabIndex = 2
        Me.btnSearchGM.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.lbMgr)
        Me.GroupBox3.Controls.Add(Me.btnSearchMGR)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(380, 129)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Manager"
        Me.GroupBox3.UseCompatibleTextRendering = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(53, 83)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(82, 21)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.Visible = False
        '
        'lbMgr
        '
        Me.lbMgr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbMgr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbMgr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbMgr.Location = New System.Drawing.Point(53, 18)
        Me.lbMgr.Name = "lbMgr"
        Me.lbMgr.Size = New System.Drawing.Size(303, 51)
        Me.lbMgr.TabIndex = 7
        Me.lbMgr.Text = "lbMgr"
        '
        'btnSearchMGR
        '
        Me.btnSearchMGR.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchMGR.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchMGR.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchMGR.Name = "btnSearchMGR"
        Me.btnSearchMGR.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchMGR.TabIndex = 2
        Me.btnSearchMGR.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox2)
        Me.GroupBox4.Controls.Add(Me.lbSup)
        Me.GroupBox4.Controls.Add(Me.btnSearchSup)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 216)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox4.TabIndex = 19
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Supervisor"
        Me.GroupBox4.UseCompatibleTextRendering = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(53, 83)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(82, 21)
        Me.TextBox2.TabIndex = 8
        Me.TextBox2.Text = "TextBox2"
        Me.TextBox2.Visible = False
        '
        'lbSup
        '
        Me.lbSup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSup.Location = New System.Drawing.Point(53, 18)
        Me.lbSup.Name = "lbSup"
        Me.lbSup.Size = New System.Drawing.Size(303, 51)
        Me.lbSup.TabIndex = 7
        Me.lbSup.Text = "lbSup"
        '
        'btnSearchSup
        '
        Me.btnSearchSup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchSup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSup.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchSup.Name = "btnSearchSup"
        Me.btnSearchSup.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchSup.TabIndex = 2
        Me.btnSearchSup.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextBox3)
        Me.GroupBox6.Controls.Add(Me.lbSalesCode)
        Me.GroupBox6.Controls.Add(Me.btnSearchSales)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(380, 216)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox6.TabIndex = 20
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Salesman"
        Me.GroupBox6.UseCompatibleTextRendering = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(53, 83)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(82, 21)
        Me.TextBox3.TabIndex = 8
        Me.TextBox3.Text = "TextBox3"
        Me.TextBox3.Visible = False
        '
        'lbSalesCode
        '
        Me.lbSalesCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbSalesCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSalesCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSalesCode.Location = New System.Drawing.Point(53, 23)
        Me.lbSalesCode.Name = "lbSalesCode"
        Me.lbSalesCode.Size = New System.Drawing.Size(303, 51)
        Me.lbSalesCode.TabIndex = 7
        Me.lbSalesCode.Text = "lbSalesCode"
        '
        'btnSearchSales
        '
        Me.btnSearchSales.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSales.Location = New System.Drawing.Point(6, 37)
        Me.btnSearchSales.Name = "btnSearchSales"
        Me.btnSearchSales.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchSales.TabIndex = 2
        Me.btnSearchSales.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnlGroupBy, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 474)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(754, 70)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'pnlGroupBy
        '
        Me.pnlGroupBy.Controls.Add(Me.chbGroupByAmphurByProvince)
        Me.pnlGroupBy.Enabled = False
        Me.pnlGroupBy.Location = New System.Drawing.Point(295, 3)
        Me.pnlGroupBy.Name = "pnlGroupBy"
        Me.pnlGroupBy.Size = New System.Drawing.Size(250, 50)
        Me.pnlGroupBy.TabIndex = 43
        Me.pnlGroupBy.Visible = False
        '
        'chbGroupByAmphurByProvince
        '
        Me.chbGroupByAmphurByProvince.AutoSize = True
        Me.chbGroupByAmphurByProvince.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbGroupByAmphurByProvince.Location = New System.Drawing.Point(3, 3)
        Me.chbGroupByAmphurByProvince.Name = "chbGroupByAmphurByProvince"
        Me.chbGroupByAmphurByProvince.Size = New System.Drawing.Size(219, 17)
        Me.chbGroupByAmphurByProvince.TabIndex = 42
        Me.chbGroupByAmphurByProvince.Text = "Separate by Amphur and Province"
        Me.chbGroupByAmphurByProvince.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.Cancel_Button.Image = My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(681, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 64)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdoIncludingCR)
        Me.Panel1.Controls.Add(Me.rdoExcludingCR)
        Me.Panel1.Location = New System.Drawing.Point(89, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 54)
        Me.Panel1.TabIndex = 3
        '
        'rdoIncludingCR
        '
        Me.rdoIncludingCR.AutoSize = True
        Me.rdoIncludingCR.Checked = True
        Me.rdoIncludingCR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoIncludingCR.Location = New System.Drawing.Point(6, 6)
        Me.rdoIncludingCR.Name = "rdoIncludingCR"
        Me.rdoIncludingCR.Size = New System.Drawing.Size(143, 17)
        Me.rdoIncludingCR.TabIndex = 30
        Me.rdoIncludingCR.TabStop = True
        Me.rdoIncludingCR.Text = "Including Credit Note"
        Me.rdoIncludingCR.UseVisualStyleBackColor = True
        '
        'rdoExcludingCR
        '
        Me.rdoExcludingCR.AutoSize = True
        Me.rdoExcludingCR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoExcludingCR.Location = New System.Drawing.Point(7, 29)
        Me.rdoExcludingCR.Name = "rdoExcludingCR"
        Me.rdoExcludingCR.Size = New System.Drawing.Size(144, 17)
        Me.rdoExcludingCR.TabIndex = 29
        Me.rdoExcludingCR.Text = "Excluding Credit Note"
        Me.rdoExcludingCR.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chbIncludeTempBill)
        Me.Panel2.Enabled = False
        Me.Panel2.Location = New System.Drawing.Point(561, 402)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(180, 54)
        Me.Panel2.TabIndex = 4
        Me.Panel2.Visible = False
        '
        'chbIncludeTempBill
        '
        Me.chbIncludeTempBill.AutoSize = True
        Me.chbIncludeTempBill.Checked = True
        Me.chbIncludeTempBill.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbIncludeTempBill.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbIncludeTempBill.Location = New System.Drawing.Point(5, 6)
        Me.chbIncludeTempBill.Name = "chbIncludeTempBill"
        Me.chbIncludeTempBill.Size = New System.Drawing.Size(163, 17)
        Me.chbIncludeTempBill.TabIndex = 27
        Me.chbIncludeTempBill.Text = "Including Temporary Bill"
        Me.chbIncludeTempBill.UseVisualStyleBackColor = True
        Me.chbIncludeTempBill.Visible = False
        '
        'gbCustomer
        '
        Me.gbCustomer.Controls.Add(Me.lbCustomer)
        Me.gbCustomer.Controls.Add(Me.cmbProvince)
        Me.gbCustomer.Controls.Add(Me.cmbAmphur)
        Me.gbCustomer.Controls.Add(Me.TextBox6)
        Me.gbCustomer.Controls.Add(Me.btnSearchCust)
        Me.gbCustomer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbCustomer.Location = New System.Drawing.Point(380, 303)
        Me.gbCustomer.Name = "gbCustomer"
        Me.gbCustomer.Size = New System.Drawing.Size(362, 81)
        Me.gbCustomer.TabIndex = 24
        Me.gbCustomer.TabStop = False
        Me.gbCustomer.Text = "Customer"
        Me.gbCustomer.UseCompatibleTextRendering = True
        '
        'lbCustomer
        '
        Me.lbCustomer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCustomer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbCustomer.Location = New System.Drawing.Point(53, 38)
        Me.lbCustomer.Name = "lbCustomer"
        Me.lbCustomer.Size = New System.Drawing.Size(303, 37)
        Me.lbCustomer.TabIndex = 7
        Me.lbCustomer.Text = "lbCustomer"
        '
        'cmbProvince
        '
        Me.cmbProvince.FormattingEnabled = True
        Me.cmbProvince.Location = New System.Drawing.Point(70, 12)
        Me.cmbProvince.Name = "cmbProvince"
        Me.cmbProvince.Size = New System.Drawing.Size(145, 21)
        Me.cmbProvince.TabIndex = 10
        '
        'cmbAmphur
        '
        Me.cmbAmphur.FormattingEnabled = True
        Me.cmbAmphur.Location = New System.Drawing.Point(221, 12)
        Me.cmbAmphur.Name = "cmbAmphur"
        Me.cmbAmphur.Size = New System.Drawing.Size(134, 21)
        Me.cmbAmphur.TabIndex = 9
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(93, 88)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(82, 21)
        Me.TextBox6.TabIndex = 8
        Me.TextBox6.Text = "TextBox6"
        Me.TextBox6.Visible = False
        '
        'btnSearchCust
        '
        Me.btnSearchCust.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchCust.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchCust.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchCust.Location = New System.Drawing.Point(6, 37)
        Me.btnSearchCust.Name = "btnSearchCust"
        Me.btnSearchCust.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchCust.TabIndex = 2
        Me.btnSearchCust.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbClass)
        Me.GroupBox5.Controls.Add(Me.cmbCate)
        Me.GroupBox5.Controls.Add(Me.lbItem)
        Me.GroupBox5.Controls.Add(Me.btnSearchItem)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(12, 390)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox5.TabIndex = 25
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Item"
        Me.GroupBox5.UseCompatibleTextRendering = True
        '
        'cmbClass
        '
        Me.cmbClass.FormattingEnabled = True
        Me.cmbClass.Location = New System.Drawing.Point(70, 12)
        Me.cmbClass.Name = "cmbClass"
        Me.cmbClass.Size = New System.Drawing.Size(145, 21)
        Me.cmbClass.TabIndex = 10
        '
        'cmbCate
        '
        Me.cmbCate.FormattingEnabled = True
        Me.cmbCate.Location = New System.Drawing.Point(221, 12)
        Me.cmbCate.Name = "cmbCate"
        Me.cmbCate.Size = New System.Drawing.Size(134, 21)
        Me.cmbCate.TabIndex = 9
        '
        'lbItem
        '
        Me.lbItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbItem.Location = New System.Drawing.Point(53, 38)
        Me.lbItem.Name = "lbItem"
        Me.lbItem.Size = New System.Drawing.Size(303, 37)
        Me.lbItem.TabIndex = 7
        Me.lbItem.Text = "lbItem"
        '
        'btnSearchItem
        '
        Me.btnSearchItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchItem.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchItem.Location = New System.Drawing.Point(6, 37)
        Me.btnSearchItem.Name = "btnSearchItem"
        Me.btnSearchItem.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchItem.TabIndex = 2
        Me.btnSearchItem.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lbShopType)
        Me.GroupBox7.Controls.Add(Me.TextBox4)
        Me.GroupBox7.Controls.Add(Me.btnShopType)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(12, 303)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox7.TabIndex = 26
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Shop Type"
        Me.GroupBox7.UseCompatibleTextRendering = True
        '
        'lbShopType
        '
        Me.lbShopType.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbShopType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbShopType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbShopType.Location = New System.Drawing.Point(53, 18)
        Me.lbShopType.Name = "lbShopType"
        Me.lbShopType.Size = New System.Drawing.Size(303, 57)
        Me.lbShopType.TabIndex = 7
        Me.lbShopType.Text = "lbShopType"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(93, 88)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(82, 21)
        Me.TextBox4.TabIndex = 8
        Me.TextBox4.Text = "TextBox4"
        Me.TextBox4.Visible = False
        '
        'btnShopType
        '
        Me.btnShopType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShopType.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnShopType.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnShopType.Location = New System.Drawing.Point(6, 37)
        Me.btnShopType.Name = "btnShopType"
        Me.btnShopType.Size = New System.Drawing.Size(41, 37)
        Me.btnShopType.TabIndex = 2
        Me.btnShopType.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtranchNo)
        Me.GroupBox8.Controls.Add(Me.lbBranchCode)
        Me.GroupBox8.Controls.Add(Me.btnSearchBranch)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(380, 43)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox8.TabIndex = 41
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Branch"
        Me.GroupBox8.UseCompatibleTextRendering = True
        '
        'txtranchNo
        '
        Me.txtranchNo.Location = New System.Drawing.Point(53, 85)
        Me.txtranchNo.Name = "txtranchNo"
        Me.txtranchNo.Size = New System.Drawing.Size(82, 21)
        Me.txtranchNo.TabIndex = 8
        Me.txtranchNo.Text = "txtranchNo"
        Me.txtranchNo.Visible = False
        '
        'lbBranchCode
        '
        Me.lbBranchCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbBranchCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbBranchCode.Location = New System.Drawing.Point(53, 18)
        Me.lbBranchCode.Name = "lbBranchCode"
        Me.lbBranchCode.Size = New System.Drawing.Size(303, 51)
        Me.lbBranchCode.TabIndex = 7
        Me.lbBranchCode.Text = "lbBranchCode"
        '
        'btnSearchBranch
        '
        Me.btnSearchBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchBranch.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchBranch.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchBranch.Name = "btnSearchBranch"
        Me.btnSearchBranch.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchBranch.TabIndex = 2
        Me.btnSearchBranch.TabStop = False
        '
        'pnlApproved
        '
        Me.pnlApproved.Controls.Add(Me.chbApproved)
        Me.pnlApproved.Enabled = False
        Me.pnlApproved.Location = New System.Drawing.Point(380, 402)
        Me.pnlApproved.Name = "pnlApproved"
        Me.pnlApproved.Size = New System.Drawing.Size(180, 54)
        Me.pnlApproved.TabIndex = 42
        Me.pnlApproved.Visible = False
        '
        'chbApproved
        '
        Me.chbApproved.AutoSize = True
        Me.chbApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbApproved.Location = New System.Drawing.Point(5, 6)
        Me.chbApproved.Name = "chbApproved"
        Me.chbApproved.Size = New System.Drawing.Size(149, 17)
        Me.chbApproved.TabIndex = 27
        Me.chbApproved.Text = "Only Approved Status"
        Me.chbApproved.UseVisualStyleBackColor = True
        '
        'frmRptSaleOrderByItem_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 544)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlApproved)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.gbCustomer)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxDate)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptSaleOrderByItem_New"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBoxDate.ResumeLayout(False)
        Me.pnlDisplayTypeGroupby.ResumeLayout(False)
        Me.pnlDisplayTypeGroupby.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlGroupBy.ResumeLayout(False)
        Me.pnlGroupBy.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.gbCustomer.ResumeLayout(False)
        Me.gbCustomer.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.pnlApproved.ResumeLayout(False)
        Me.pnlApproved.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGMCode As System.Windows.Forms.TextBox
    Friend WithEvents lbGMgrCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchGM As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lbMgr As System.Windows.Forms.Label
    Friend WithEvents btnSearchMGR As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lbSup As System.Windows.Forms.Label
    Friend WithEvents btnSearchSup As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents lbSalesCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchSales As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gbCustomer As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents lbCustomer As System.Windows.Forms.Label
    Friend WithEvents btnSearchCust As System.Windows.Forms.Button
    Friend WithEvents cmbProvince As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAmphur As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbClass As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCate As System.Windows.Forms.ComboBox
    Friend WithEvents lbItem As System.Windows.Forms.Label
    Friend WithEvents btnSearchItem As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lbShopType As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents btnShopType As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chbIncludeTempBill As System.Windows.Forms.CheckBox
    Friend WithEvents rdoExcludingCR As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludingCR As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtranchNo As System.Windows.Forms.TextBox
    Friend WithEvents lbBranchCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchBranch As System.Windows.Forms.Button
    Friend WithEvents pnlDisplayTypeGroupby As System.Windows.Forms.Panel
    Friend WithEvents rdoDisplayByCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDisplayByShopType As System.Windows.Forms.RadioButton
    Friend WithEvents pnlGroupBy As System.Windows.Forms.Panel
    Friend WithEvents chbGroupByAmphurByProvince As System.Windows.Forms.CheckBox
    Friend WithEvents pnlApproved As System.Windows.Forms.Panel
    Friend WithEvents chbApproved As System.Windows.Forms.CheckBox
End Class
