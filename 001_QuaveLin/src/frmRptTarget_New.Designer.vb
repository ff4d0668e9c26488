<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptTarget_New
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptTarget_New))
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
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
        Me.gbCustomer = New System.Windows.Forms.GroupBox
        Me.RadioSales = New System.Windows.Forms.RadioButton
        Me.RadioSKU = New System.Windows.Forms.RadioButton
        Me.RadioCategory = New System.Windows.Forms.RadioButton
        Me.RadioClass = New System.Windows.Forms.RadioButton
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.GroupBoxYearMonth = New System.Windows.Forms.GroupBox
        Me.ComboToYearMonth = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboFromYearMonth = New System.Windows.Forms.ComboBox
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.gbCustomer.SuspendLayout()
        Me.GroupBoxYearMonth.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, -1)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(847, 40)
        Me.XpCaption1.TabIndex = 11
        Me.XpCaption1.Text = "frmRptTarget_New"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtranchNo)
        Me.GroupBox5.Controls.Add(Me.lbBranchCode)
        Me.GroupBox5.Controls.Add(Me.btnSearchBranch)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(418, 45)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(400, 81)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Branch"
        Me.GroupBox5.UseCompatibleTextRendering = True
        '
        'txtranchNo
        '
        Me.txtranchNo.Location = New System.Drawing.Point(62, 92)
        Me.txtranchNo.Name = "txtranchNo"
        Me.txtranchNo.Size = New System.Drawing.Size(95, 22)
        Me.txtranchNo.TabIndex = 8
        Me.txtranchNo.Text = "txtranchNo"
        Me.txtranchNo.Visible = False
        '
        'lbBranchCode
        '
        Me.lbBranchCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbBranchCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbBranchCode.Location = New System.Drawing.Point(62, 19)
        Me.lbBranchCode.Name = "lbBranchCode"
        Me.lbBranchCode.Size = New System.Drawing.Size(332, 55)
        Me.lbBranchCode.TabIndex = 7
        Me.lbBranchCode.Text = "lbBranchCode"
        '
        'btnSearchBranch
        '
        Me.btnSearchBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchBranch.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchBranch.Location = New System.Drawing.Point(7, 34)
        Me.btnSearchBranch.Name = "btnSearchBranch"
        Me.btnSearchBranch.Size = New System.Drawing.Size(48, 40)
        Me.btnSearchBranch.TabIndex = 2
        Me.btnSearchBranch.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.lbMgr)
        Me.GroupBox3.Controls.Add(Me.btnSearchMGR)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(418, 132)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(400, 81)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Manager"
        Me.GroupBox3.UseCompatibleTextRendering = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(62, 89)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(95, 22)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.Visible = False
        '
        'lbMgr
        '
        Me.lbMgr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbMgr.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbMgr.Location = New System.Drawing.Point(62, 19)
        Me.lbMgr.Name = "lbMgr"
        Me.lbMgr.Size = New System.Drawing.Size(332, 55)
        Me.lbMgr.TabIndex = 7
        Me.lbMgr.Text = "lbMgr"
        '
        'btnSearchMGR
        '
        Me.btnSearchMGR.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchMGR.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchMGR.Location = New System.Drawing.Point(7, 34)
        Me.btnSearchMGR.Name = "btnSearchMGR"
        Me.btnSearchMGR.Size = New System.Drawing.Size(48, 40)
        Me.btnSearchMGR.TabIndex = 2
        Me.btnSearchMGR.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtGMCode)
        Me.GroupBox1.Controls.Add(Me.lbGMgrCode)
        Me.GroupBox1.Controls.Add(Me.btnSearchGM)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 81)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General Manager"
        Me.GroupBox1.UseCompatibleTextRendering = True
        '
        'txtGMCode
        '
        Me.txtGMCode.Location = New System.Drawing.Point(62, 89)
        Me.txtGMCode.Name = "txtGMCode"
        Me.txtGMCode.Size = New System.Drawing.Size(95, 22)
        Me.txtGMCode.TabIndex = 8
        Me.txtGMCode.Text = "txtGMCode"
        Me.txtGMCode.Visible = False
        '
        'lbGMgrCode
        '
        Me.lbGMgrCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbGMgrCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbGMgrCode.Location = New System.Drawing.Point(62, 18)
        Me.lbGMgrCode.Name = "lbGMgrCode"
        Me.lbGMgrCode.Size = New System.Drawing.Size(332, 56)
        Me.lbGMgrCode.TabIndex = 7
        Me.lbGMgrCode.Text = "lbGMgrCode"
        '
        'btnSearchGM
        '
        Me.btnSearchGM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchGM.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchGM.Location = New System.Drawing.Point(7, 34)
        Me.btnSearchGM.Name = "btnSearchGM"
        Me.btnSearchGM.Size = New System.Drawing.Size(48, 40)
        Me.btnSearchGM.TabIndex = 2
        Me.btnSearchGM.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextBox3)
        Me.GroupBox6.Controls.Add(Me.lbSalesCode)
        Me.GroupBox6.Controls.Add(Me.btnSearchSales)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(418, 219)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(400, 81)
        Me.GroupBox6.TabIndex = 22
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Salesman"
        Me.GroupBox6.UseCompatibleTextRendering = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(62, 89)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(95, 22)
        Me.TextBox3.TabIndex = 8
        Me.TextBox3.Text = "TextBox3"
        Me.TextBox3.Visible = False
        '
        'lbSalesCode
        '
        Me.lbSalesCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSalesCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSalesCode.Location = New System.Drawing.Point(62, 19)
        Me.lbSalesCode.Name = "lbSalesCode"
        Me.lbSalesCode.Size = New System.Drawing.Size(332, 55)
        Me.lbSalesCode.TabIndex = 7
        Me.lbSalesCode.Text = "lbSalesCode"
        '
        'btnSearchSales
        '
        Me.btnSearchSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSales.Location = New System.Drawing.Point(7, 34)
        Me.btnSearchSales.Name = "btnSearchSales"
        Me.btnSearchSales.Size = New System.Drawing.Size(48, 40)
        Me.btnSearchSales.TabIndex = 2
        Me.btnSearchSales.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox2)
        Me.GroupBox4.Controls.Add(Me.lbSup)
        Me.GroupBox4.Controls.Add(Me.btnSearchSup)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 219)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(400, 81)
        Me.GroupBox4.TabIndex = 21
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Supervisor"
        Me.GroupBox4.UseCompatibleTextRendering = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(62, 89)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(95, 22)
        Me.TextBox2.TabIndex = 8
        Me.TextBox2.Text = "TextBox2"
        Me.TextBox2.Visible = False
        '
        'lbSup
        '
        Me.lbSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSup.Location = New System.Drawing.Point(62, 19)
        Me.lbSup.Name = "lbSup"
        Me.lbSup.Size = New System.Drawing.Size(332, 55)
        Me.lbSup.TabIndex = 7
        Me.lbSup.Text = "lbSup"
        '
        'btnSearchSup
        '
        Me.btnSearchSup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchSup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSup.Location = New System.Drawing.Point(7, 34)
        Me.btnSearchSup.Name = "btnSearchSup"
        Me.btnSearchSup.Size = New System.Drawing.Size(48, 40)
        Me.btnSearchSup.TabIndex = 2
        Me.btnSearchSup.TabStop = False
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.Label8)
        Me.PanelButton.Controls.Add(Me.btnPrint)
        Me.PanelButton.Controls.Add(Me.btnPreview)
        Me.PanelButton.Controls.Add(Me.btnClose)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 406)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(834, 70)
        Me.PanelButton.TabIndex = 23
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(614, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 14)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "F2 : Lookup"
        Me.Label8.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(521, 7)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(87, 60)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(12, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 60)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(742, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 60)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'gbCustomer
        '
        Me.gbCustomer.Controls.Add(Me.RadioSales)
        Me.gbCustomer.Controls.Add(Me.RadioSKU)
        Me.gbCustomer.Controls.Add(Me.RadioCategory)
        Me.gbCustomer.Controls.Add(Me.RadioClass)
        Me.gbCustomer.Controls.Add(Me.TextBox5)
        Me.gbCustomer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbCustomer.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbCustomer.Location = New System.Drawing.Point(12, 306)
        Me.gbCustomer.Name = "gbCustomer"
        Me.gbCustomer.Size = New System.Drawing.Size(461, 81)
        Me.gbCustomer.TabIndex = 24
        Me.gbCustomer.TabStop = False
        Me.gbCustomer.Text = "Report By"
        Me.gbCustomer.UseCompatibleTextRendering = True
        '
        'RadioSales
        '
        Me.RadioSales.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioSales.Location = New System.Drawing.Point(300, 36)
        Me.RadioSales.Name = "RadioSales"
        Me.RadioSales.Size = New System.Drawing.Size(91, 24)
        Me.RadioSales.TabIndex = 12
        Me.RadioSales.Text = "Salesman"
        '
        'RadioSKU
        '
        Me.RadioSKU.Checked = True
        Me.RadioSKU.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioSKU.Location = New System.Drawing.Point(20, 36)
        Me.RadioSKU.Name = "RadioSKU"
        Me.RadioSKU.Size = New System.Drawing.Size(56, 24)
        Me.RadioSKU.TabIndex = 9
        Me.RadioSKU.TabStop = True
        Me.RadioSKU.Text = "Item"
        '
        'RadioCategory
        '
        Me.RadioCategory.BackColor = System.Drawing.SystemColors.Control
        Me.RadioCategory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioCategory.Location = New System.Drawing.Point(100, 36)
        Me.RadioCategory.Name = "RadioCategory"
        Me.RadioCategory.Size = New System.Drawing.Size(99, 24)
        Me.RadioCategory.TabIndex = 10
        Me.RadioCategory.Text = "Category"
        Me.RadioCategory.UseVisualStyleBackColor = False
        '
        'RadioClass
        '
        Me.RadioClass.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioClass.Location = New System.Drawing.Point(210, 36)
        Me.RadioClass.Name = "RadioClass"
        Me.RadioClass.Size = New System.Drawing.Size(84, 24)
        Me.RadioClass.TabIndex = 11
        Me.RadioClass.Text = "Class"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(62, 89)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(95, 23)
        Me.TextBox5.TabIndex = 8
        Me.TextBox5.Text = "TextBox5"
        Me.TextBox5.Visible = False
        '
        'GroupBoxYearMonth
        '
        Me.GroupBoxYearMonth.Controls.Add(Me.ComboToYearMonth)
        Me.GroupBoxYearMonth.Controls.Add(Me.Label4)
        Me.GroupBoxYearMonth.Controls.Add(Me.Label3)
        Me.GroupBoxYearMonth.Controls.Add(Me.ComboFromYearMonth)
        Me.GroupBoxYearMonth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxYearMonth.Location = New System.Drawing.Point(12, 54)
        Me.GroupBoxYearMonth.Name = "GroupBoxYearMonth"
        Me.GroupBoxYearMonth.Size = New System.Drawing.Size(400, 72)
        Me.GroupBoxYearMonth.TabIndex = 25
        Me.GroupBoxYearMonth.TabStop = False
        Me.GroupBoxYearMonth.Text = "Year/Month"
        '
        'ComboToYearMonth
        '
        Me.ComboToYearMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboToYearMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.ComboToYearMonth.Location = New System.Drawing.Point(224, 32)
        Me.ComboToYearMonth.MaxLength = 2
        Me.ComboToYearMonth.Name = "ComboToYearMonth"
        Me.ComboToYearMonth.Size = New System.Drawing.Size(104, 22)
        Me.ComboToYearMonth.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(180, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 14)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "To :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "From :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboFromYearMonth
        '
        Me.ComboFromYearMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFromYearMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.ComboFromYearMonth.Location = New System.Drawing.Point(70, 32)
        Me.ComboFromYearMonth.MaxLength = 2
        Me.ComboFromYearMonth.Name = "ComboFromYearMonth"
        Me.ComboFromYearMonth.Size = New System.Drawing.Size(104, 22)
        Me.ComboFromYearMonth.TabIndex = 1
        '
        'frmRptTarget_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 476)
        Me.Controls.Add(Me.GroupBoxYearMonth)
        Me.Controls.Add(Me.gbCustomer)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptTarget_New"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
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
        Me.gbCustomer.ResumeLayout(False)
        Me.gbCustomer.PerformLayout()
        Me.GroupBoxYearMonth.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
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
    Friend WithEvents gbCustomer As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents RadioSales As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSKU As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCategory As System.Windows.Forms.RadioButton
    Friend WithEvents RadioClass As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxYearMonth As System.Windows.Forms.GroupBox
    Friend WithEvents ComboToYearMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboFromYearMonth As System.Windows.Forms.ComboBox
End Class
