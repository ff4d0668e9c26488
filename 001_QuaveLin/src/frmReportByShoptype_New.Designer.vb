<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportByShoptype_New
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportByShoptype_New))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.GroupBoxDate = New System.Windows.Forms.GroupBox
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtranchNo = New System.Windows.Forms.TextBox
        Me.lbBranchCode = New System.Windows.Forms.Label
        Me.btnSearchBranch = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.lbMgr = New System.Windows.Forms.Label
        Me.btnSearchMGR = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtGMCode = New System.Windows.Forms.TextBox
        Me.lbGMgrCode = New System.Windows.Forms.Label
        Me.btnSearchGM = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.lbSalesCode = New System.Windows.Forms.Label
        Me.btnSearchSales = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.lbSup = New System.Windows.Forms.Label
        Me.btnSearchSup = New System.Windows.Forms.Button
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.gbShopType = New System.Windows.Forms.GroupBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.lbShopType = New System.Windows.Forms.Label
        Me.btnSearchShopType = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkAllItemsInShopType = New System.Windows.Forms.CheckBox
        Me.rdoDps_Summary = New System.Windows.Forms.RadioButton
        Me.rdoDPS_SeparateByDate = New System.Windows.Forms.RadioButton
        Me.GroupBoxDate.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.gbShopType.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(714, 35)
        Me.XpCaption1.TabIndex = 11
        Me.XpCaption1.Text = "Exchange Report By Shop Type /Item"
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Controls.Add(Me.DTPToDate)
        Me.GroupBoxDate.Controls.Add(Me.DTPFromDate)
        Me.GroupBoxDate.Controls.Add(Me.Label2)
        Me.GroupBoxDate.Controls.Add(Me.Label1)
        Me.GroupBoxDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxDate.Location = New System.Drawing.Point(12, 42)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(239, 80)
        Me.GroupBoxDate.TabIndex = 12
        Me.GroupBoxDate.TabStop = False
        Me.GroupBoxDate.Text = "Date"
        '
        'DTPToDate
        '
        Me.DTPToDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPToDate.Location = New System.Drawing.Point(62, 46)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(153, 22)
        Me.DTPToDate.TabIndex = 4
        '
        'DTPFromDate
        '
        Me.DTPFromDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPFromDate.Location = New System.Drawing.Point(62, 18)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(153, 22)
        Me.DTPFromDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtranchNo)
        Me.GroupBox5.Controls.Add(Me.lbBranchCode)
        Me.GroupBox5.Controls.Add(Me.btnSearchBranch)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(358, 42)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(340, 81)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Branch"
        Me.GroupBox5.UseCompatibleTextRendering = True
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
        Me.lbBranchCode.Size = New System.Drawing.Size(281, 51)
        Me.lbBranchCode.TabIndex = 7
        Me.lbBranchCode.Text = "lbBranchCode"
        '
        'btnSearchBranch
        '
        Me.btnSearchBranch.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchBranch.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchBranch.Name = "btnSearchBranch"
        Me.btnSearchBranch.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchBranch.TabIndex = 2
        Me.btnSearchBranch.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.lbMgr)
        Me.GroupBox3.Controls.Add(Me.btnSearchMGR)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(358, 128)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(340, 81)
        Me.GroupBox3.TabIndex = 20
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
        Me.lbMgr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbMgr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbMgr.Location = New System.Drawing.Point(53, 18)
        Me.lbMgr.Name = "lbMgr"
        Me.lbMgr.Size = New System.Drawing.Size(281, 51)
        Me.lbMgr.TabIndex = 7
        Me.lbMgr.Text = "lbMgr"
        '
        'btnSearchMGR
        '
        Me.btnSearchMGR.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchMGR.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchMGR.Name = "btnSearchMGR"
        Me.btnSearchMGR.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchMGR.TabIndex = 2
        Me.btnSearchMGR.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtGMCode)
        Me.GroupBox1.Controls.Add(Me.lbGMgrCode)
        Me.GroupBox1.Controls.Add(Me.btnSearchGM)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 128)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 81)
        Me.GroupBox1.TabIndex = 19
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
        Me.lbGMgrCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbGMgrCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbGMgrCode.Location = New System.Drawing.Point(53, 18)
        Me.lbGMgrCode.Name = "lbGMgrCode"
        Me.lbGMgrCode.Size = New System.Drawing.Size(281, 51)
        Me.lbGMgrCode.TabIndex = 7
        Me.lbGMgrCode.Text = "lbGMgrCode"
        '
        'btnSearchGM
        '
        Me.btnSearchGM.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchGM.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchGM.Name = "btnSearchGM"
        Me.btnSearchGM.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchGM.TabIndex = 2
        Me.btnSearchGM.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextBox3)
        Me.GroupBox6.Controls.Add(Me.lbSalesCode)
        Me.GroupBox6.Controls.Add(Me.btnSearchSales)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(358, 215)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(340, 81)
        Me.GroupBox6.TabIndex = 22
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Sales"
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
        Me.lbSalesCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSalesCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSalesCode.Location = New System.Drawing.Point(53, 18)
        Me.lbSalesCode.Name = "lbSalesCode"
        Me.lbSalesCode.Size = New System.Drawing.Size(281, 51)
        Me.lbSalesCode.TabIndex = 7
        Me.lbSalesCode.Text = "lbSalesCode"
        '
        'btnSearchSales
        '
        Me.btnSearchSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSales.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchSales.Name = "btnSearchSales"
        Me.btnSearchSales.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchSales.TabIndex = 2
        Me.btnSearchSales.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox2)
        Me.GroupBox4.Controls.Add(Me.lbSup)
        Me.GroupBox4.Controls.Add(Me.btnSearchSup)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 215)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(340, 81)
        Me.GroupBox4.TabIndex = 21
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
        Me.lbSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSup.Location = New System.Drawing.Point(53, 18)
        Me.lbSup.Name = "lbSup"
        Me.lbSup.Size = New System.Drawing.Size(281, 51)
        Me.lbSup.TabIndex = 7
        Me.lbSup.Text = "lbSup"
        '
        'btnSearchSup
        '
        Me.btnSearchSup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSup.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchSup.Name = "btnSearchSup"
        Me.btnSearchSup.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchSup.TabIndex = 2
        Me.btnSearchSup.TabStop = False
        '
        'PanelButton
        '
        Me.PanelButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelButton.Controls.Add(Me.Label8)
        Me.PanelButton.Controls.Add(Me.btnPrint)
        Me.PanelButton.Controls.Add(Me.btnPreview)
        Me.PanelButton.Controls.Add(Me.btnClose)
        Me.PanelButton.Location = New System.Drawing.Point(-2, 397)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(716, 64)
        Me.PanelButton.TabIndex = 23
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(176, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "F2 : Lookup"
        Me.Label8.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(89, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 56)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(9, 2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 56)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(619, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(91, 56)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'gbShopType
        '
        Me.gbShopType.Controls.Add(Me.TextBox5)
        Me.gbShopType.Controls.Add(Me.lbShopType)
        Me.gbShopType.Controls.Add(Me.btnSearchShopType)
        Me.gbShopType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbShopType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbShopType.Location = New System.Drawing.Point(12, 302)
        Me.gbShopType.Name = "gbShopType"
        Me.gbShopType.Size = New System.Drawing.Size(340, 81)
        Me.gbShopType.TabIndex = 24
        Me.gbShopType.TabStop = False
        Me.gbShopType.Text = "ShopType"
        Me.gbShopType.UseCompatibleTextRendering = True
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
        'lbShopType
        '
        Me.lbShopType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbShopType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbShopType.Location = New System.Drawing.Point(53, 18)
        Me.lbShopType.Name = "lbShopType"
        Me.lbShopType.Size = New System.Drawing.Size(281, 51)
        Me.lbShopType.TabIndex = 7
        Me.lbShopType.Text = "lbShopType"
        '
        'btnSearchShopType
        '
        Me.btnSearchShopType.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchShopType.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchShopType.Name = "btnSearchShopType"
        Me.btnSearchShopType.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchShopType.TabIndex = 2
        Me.btnSearchShopType.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkAllItemsInShopType)
        Me.Panel1.Controls.Add(Me.rdoDps_Summary)
        Me.Panel1.Controls.Add(Me.rdoDPS_SeparateByDate)
        Me.Panel1.Location = New System.Drawing.Point(358, 302)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(340, 81)
        Me.Panel1.TabIndex = 25
        '
        'chkAllItemsInShopType
        '
        Me.chkAllItemsInShopType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkAllItemsInShopType.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkAllItemsInShopType.Location = New System.Drawing.Point(13, 4)
        Me.chkAllItemsInShopType.Name = "chkAllItemsInShopType"
        Me.chkAllItemsInShopType.Size = New System.Drawing.Size(321, 24)
        Me.chkAllItemsInShopType.TabIndex = 2
        Me.chkAllItemsInShopType.Text = "All Items In Shop Type"
        Me.chkAllItemsInShopType.UseVisualStyleBackColor = False
        '
        'rdoDps_Summary
        '
        Me.rdoDps_Summary.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoDps_Summary.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoDps_Summary.Location = New System.Drawing.Point(13, 47)
        Me.rdoDps_Summary.Name = "rdoDps_Summary"
        Me.rdoDps_Summary.Size = New System.Drawing.Size(321, 23)
        Me.rdoDps_Summary.TabIndex = 1
        Me.rdoDps_Summary.Text = "แสดงรายงานรวมยอดทุกวัน"
        Me.rdoDps_Summary.UseVisualStyleBackColor = False
        '
        'rdoDPS_SeparateByDate
        '
        Me.rdoDPS_SeparateByDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoDPS_SeparateByDate.Checked = True
        Me.rdoDPS_SeparateByDate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoDPS_SeparateByDate.Location = New System.Drawing.Point(13, 25)
        Me.rdoDPS_SeparateByDate.Name = "rdoDPS_SeparateByDate"
        Me.rdoDPS_SeparateByDate.Size = New System.Drawing.Size(321, 23)
        Me.rdoDPS_SeparateByDate.TabIndex = 0
        Me.rdoDPS_SeparateByDate.TabStop = True
        Me.rdoDPS_SeparateByDate.Text = "แสดงรายงานแยกยอดแต่ละวัน"
        Me.rdoDPS_SeparateByDate.UseVisualStyleBackColor = False
        '
        'frmReportByShoptype_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 464)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gbShopType)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBoxDate)
        Me.Controls.Add(Me.XpCaption1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportByShoptype_New"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBoxDate.ResumeLayout(False)
        Me.GroupBoxDate.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.PanelButton.ResumeLayout(False)
        Me.PanelButton.PerformLayout()
        Me.gbShopType.ResumeLayout(False)
        Me.gbShopType.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtranchNo As System.Windows.Forms.TextBox
    Friend WithEvents lbBranchCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchBranch As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lbMgr As System.Windows.Forms.Label
    Friend WithEvents btnSearchMGR As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGMCode As System.Windows.Forms.TextBox
    Friend WithEvents lbGMgrCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchGM As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents lbSalesCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchSales As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lbSup As System.Windows.Forms.Label
    Friend WithEvents btnSearchSup As System.Windows.Forms.Button
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents gbShopType As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents lbShopType As System.Windows.Forms.Label
    Friend WithEvents btnSearchShopType As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdoDps_Summary As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDPS_SeparateByDate As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllItemsInShopType As System.Windows.Forms.CheckBox
End Class
