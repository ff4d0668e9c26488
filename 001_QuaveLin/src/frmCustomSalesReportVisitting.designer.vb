Partial Class frmCustomSalesReportVisitting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.xpcReportName = New SteepValley.Windows.Forms.XPCaption
        Me.GroupDate = New System.Windows.Forms.GroupBox
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbBranch = New System.Windows.Forms.GroupBox
        Me.txtranchNo = New System.Windows.Forms.TextBox
        Me.lbBranchCode = New System.Windows.Forms.Label
        Me.btnSearchBranch = New System.Windows.Forms.Button
        Me.gbGM = New System.Windows.Forms.GroupBox
        Me.txtGMCode = New System.Windows.Forms.TextBox
        Me.lbGMgrCode = New System.Windows.Forms.Label
        Me.btnSearchGM = New System.Windows.Forms.Button
        Me.gbManager = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.lbMgr = New System.Windows.Forms.Label
        Me.btnSearchMGR = New System.Windows.Forms.Button
        Me.gbSupervisor = New System.Windows.Forms.GroupBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.lbSup = New System.Windows.Forms.Label
        Me.btnSearchSup = New System.Windows.Forms.Button
        Me.gbSales = New System.Windows.Forms.GroupBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.lbSalesCode = New System.Windows.Forms.Label
        Me.btnSearchSales = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.pnlCN = New System.Windows.Forms.Panel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.pgbWork = New System.Windows.Forms.ProgressBar
        Me.lblWork = New System.Windows.Forms.Label
        Me.gbCondition = New System.Windows.Forms.GroupBox
        Me.rdo8 = New System.Windows.Forms.RadioButton
        Me.rdo7 = New System.Windows.Forms.RadioButton
        Me.rdo6 = New System.Windows.Forms.RadioButton
        Me.rdo5FreeBySalesByCust = New System.Windows.Forms.RadioButton
        Me.rdo4FreeItemByBranch = New System.Windows.Forms.RadioButton
        Me.rdo3SalesOrderByCustByVan = New System.Windows.Forms.RadioButton
        Me.rdo2VisitedCustomer = New System.Windows.Forms.RadioButton
        Me.rdo1SalesWorking = New System.Windows.Forms.RadioButton
        Me.gbItem = New System.Windows.Forms.GroupBox
        Me.cmbClass = New System.Windows.Forms.ComboBox
        Me.cmbCate = New System.Windows.Forms.ComboBox
        Me.lbItem = New System.Windows.Forms.Label
        Me.btnSearchItem = New System.Windows.Forms.Button
        Me.chbExcludingCN = New System.Windows.Forms.CheckBox
        Me.GroupDate.SuspendLayout()
        Me.gbBranch.SuspendLayout()
        Me.gbGM.SuspendLayout()
        Me.gbManager.SuspendLayout()
        Me.gbSupervisor.SuspendLayout()
        Me.gbSales.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlCN.SuspendLayout()
        Me.gbCondition.SuspendLayout()
        Me.gbItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'xpcReportName
        '
        Me.xpcReportName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcReportName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcReportName.Location = New System.Drawing.Point(0, 0)
        Me.xpcReportName.Name = "xpcReportName"
        Me.xpcReportName.Size = New System.Drawing.Size(643, 30)
        Me.xpcReportName.TabIndex = 5
        Me.xpcReportName.Text = "Report Custom"
        '
        'GroupDate
        '
        Me.GroupDate.Controls.Add(Me.cmbYear)
        Me.GroupDate.Controls.Add(Me.Label1)
        Me.GroupDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupDate.Location = New System.Drawing.Point(12, 32)
        Me.GroupDate.Name = "GroupDate"
        Me.GroupDate.Size = New System.Drawing.Size(300, 80)
        Me.GroupDate.TabIndex = 6
        Me.GroupDate.TabStop = False
        Me.GroupDate.Text = "Date"
        '
        'cmbYear
        '
        Me.cmbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYear.FormattingEnabled = True
        Me.cmbYear.Location = New System.Drawing.Point(70, 20)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(147, 21)
        Me.cmbYear.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(19, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Year :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbBranch
        '
        Me.gbBranch.Controls.Add(Me.txtranchNo)
        Me.gbBranch.Controls.Add(Me.lbBranchCode)
        Me.gbBranch.Controls.Add(Me.btnSearchBranch)
        Me.gbBranch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbBranch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbBranch.Location = New System.Drawing.Point(318, 32)
        Me.gbBranch.Name = "gbBranch"
        Me.gbBranch.Size = New System.Drawing.Size(300, 80)
        Me.gbBranch.TabIndex = 16
        Me.gbBranch.TabStop = False
        Me.gbBranch.Text = "Branch"
        Me.gbBranch.UseCompatibleTextRendering = True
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
        Me.lbBranchCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBranchCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbBranchCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbBranchCode.Location = New System.Drawing.Point(52, 17)
        Me.lbBranchCode.Name = "lbBranchCode"
        Me.lbBranchCode.Size = New System.Drawing.Size(242, 50)
        Me.lbBranchCode.TabIndex = 7
        Me.lbBranchCode.Text = "lbBranchCode"
        '
        'btnSearchBranch
        '
        Me.btnSearchBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchBranch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchBranch.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchBranch.Location = New System.Drawing.Point(6, 27)
        Me.btnSearchBranch.Name = "btnSearchBranch"
        Me.btnSearchBranch.Size = New System.Drawing.Size(40, 40)
        Me.btnSearchBranch.TabIndex = 2
        Me.btnSearchBranch.TabStop = False
        '
        'gbGM
        '
        Me.gbGM.Controls.Add(Me.txtGMCode)
        Me.gbGM.Controls.Add(Me.lbGMgrCode)
        Me.gbGM.Controls.Add(Me.btnSearchGM)
        Me.gbGM.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbGM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbGM.Location = New System.Drawing.Point(12, 112)
        Me.gbGM.Name = "gbGM"
        Me.gbGM.Size = New System.Drawing.Size(300, 80)
        Me.gbGM.TabIndex = 17
        Me.gbGM.TabStop = False
        Me.gbGM.Text = "General Manager"
        Me.gbGM.UseCompatibleTextRendering = True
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
        Me.lbGMgrCode.Location = New System.Drawing.Point(52, 17)
        Me.lbGMgrCode.Name = "lbGMgrCode"
        Me.lbGMgrCode.Size = New System.Drawing.Size(242, 50)
        Me.lbGMgrCode.TabIndex = 7
        Me.lbGMgrCode.Text = "lbGMgrCode"
        '
        'btnSearchGM
        '
        Me.btnSearchGM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchGM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchGM.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchGM.Location = New System.Drawing.Point(6, 27)
        Me.btnSearchGM.Name = "btnSearchGM"
        Me.btnSearchGM.Size = New System.Drawing.Size(40, 40)
        Me.btnSearchGM.TabIndex = 2
        Me.btnSearchGM.TabStop = False
        '
        'gbManager
        '
        Me.gbManager.Controls.Add(Me.TextBox1)
        Me.gbManager.Controls.Add(Me.lbMgr)
        Me.gbManager.Controls.Add(Me.btnSearchMGR)
        Me.gbManager.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbManager.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbManager.Location = New System.Drawing.Point(318, 112)
        Me.gbManager.Name = "gbManager"
        Me.gbManager.Size = New System.Drawing.Size(300, 80)
        Me.gbManager.TabIndex = 20
        Me.gbManager.TabStop = False
        Me.gbManager.Text = "Manager"
        Me.gbManager.UseCompatibleTextRendering = True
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
        Me.lbMgr.Location = New System.Drawing.Point(52, 17)
        Me.lbMgr.Name = "lbMgr"
        Me.lbMgr.Size = New System.Drawing.Size(242, 50)
        Me.lbMgr.TabIndex = 7
        Me.lbMgr.Text = "lbMgr"
        '
        'btnSearchMGR
        '
        Me.btnSearchMGR.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchMGR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchMGR.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchMGR.Location = New System.Drawing.Point(6, 27)
        Me.btnSearchMGR.Name = "btnSearchMGR"
        Me.btnSearchMGR.Size = New System.Drawing.Size(40, 40)
        Me.btnSearchMGR.TabIndex = 2
        Me.btnSearchMGR.TabStop = False
        '
        'gbSupervisor
        '
        Me.gbSupervisor.Controls.Add(Me.TextBox2)
        Me.gbSupervisor.Controls.Add(Me.lbSup)
        Me.gbSupervisor.Controls.Add(Me.btnSearchSup)
        Me.gbSupervisor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbSupervisor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbSupervisor.Location = New System.Drawing.Point(12, 193)
        Me.gbSupervisor.Name = "gbSupervisor"
        Me.gbSupervisor.Size = New System.Drawing.Size(300, 80)
        Me.gbSupervisor.TabIndex = 21
        Me.gbSupervisor.TabStop = False
        Me.gbSupervisor.Text = "Supervisor"
        Me.gbSupervisor.UseCompatibleTextRendering = True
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
        Me.lbSup.Location = New System.Drawing.Point(52, 17)
        Me.lbSup.Name = "lbSup"
        Me.lbSup.Size = New System.Drawing.Size(242, 50)
        Me.lbSup.TabIndex = 7
        Me.lbSup.Text = "lbSup"
        '
        'btnSearchSup
        '
        Me.btnSearchSup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchSup.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchSup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSup.Location = New System.Drawing.Point(6, 27)
        Me.btnSearchSup.Name = "btnSearchSup"
        Me.btnSearchSup.Size = New System.Drawing.Size(40, 40)
        Me.btnSearchSup.TabIndex = 2
        Me.btnSearchSup.TabStop = False
        '
        'gbSales
        '
        Me.gbSales.Controls.Add(Me.TextBox3)
        Me.gbSales.Controls.Add(Me.lbSalesCode)
        Me.gbSales.Controls.Add(Me.btnSearchSales)
        Me.gbSales.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbSales.Location = New System.Drawing.Point(318, 193)
        Me.gbSales.Name = "gbSales"
        Me.gbSales.Size = New System.Drawing.Size(300, 80)
        Me.gbSales.TabIndex = 22
        Me.gbSales.TabStop = False
        Me.gbSales.Text = "Salesman"
        Me.gbSales.UseCompatibleTextRendering = True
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
        Me.lbSalesCode.Location = New System.Drawing.Point(52, 17)
        Me.lbSalesCode.Name = "lbSalesCode"
        Me.lbSalesCode.Size = New System.Drawing.Size(242, 50)
        Me.lbSalesCode.TabIndex = 7
        Me.lbSalesCode.Text = "lbSalesCode"
        '
        'btnSearchSales
        '
        Me.btnSearchSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchSales.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSales.Location = New System.Drawing.Point(6, 27)
        Me.btnSearchSales.Name = "btnSearchSales"
        Me.btnSearchSales.Size = New System.Drawing.Size(40, 40)
        Me.btnSearchSales.TabIndex = 2
        Me.btnSearchSales.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlCN, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pgbWork, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 380)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(643, 60)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'pnlCN
        '
        Me.pnlCN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlCN.Controls.Add(Me.chbExcludingCN)
        Me.pnlCN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCN.Location = New System.Drawing.Point(89, 3)
        Me.pnlCN.Name = "pnlCN"
        Me.pnlCN.Size = New System.Drawing.Size(168, 54)
        Me.pnlCN.TabIndex = 28
        Me.pnlCN.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(3, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 54)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Image = My.Resources.Resources.cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Cancel_Button.Location = New System.Drawing.Point(570, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 54)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'pgbWork
        '
        Me.pgbWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pgbWork.ForeColor = System.Drawing.Color.LimeGreen
        Me.pgbWork.Location = New System.Drawing.Point(263, 37)
        Me.pgbWork.Name = "pgbWork"
        Me.pgbWork.Size = New System.Drawing.Size(301, 20)
        Me.pgbWork.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pgbWork.TabIndex = 3
        '
        'lblWork
        '
        Me.lblWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblWork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblWork.ForeColor = System.Drawing.Color.Red
        Me.lblWork.Location = New System.Drawing.Point(0, 360)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(643, 20)
        Me.lblWork.TabIndex = 24
        Me.lblWork.Text = "Please wait..."
        Me.lblWork.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbCondition
        '
        Me.gbCondition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCondition.Controls.Add(Me.rdo8)
        Me.gbCondition.Controls.Add(Me.rdo7)
        Me.gbCondition.Controls.Add(Me.rdo6)
        Me.gbCondition.Controls.Add(Me.rdo5FreeBySalesByCust)
        Me.gbCondition.Controls.Add(Me.rdo4FreeItemByBranch)
        Me.gbCondition.Controls.Add(Me.rdo3SalesOrderByCustByVan)
        Me.gbCondition.Controls.Add(Me.rdo2VisitedCustomer)
        Me.gbCondition.Controls.Add(Me.rdo1SalesWorking)
        Me.gbCondition.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbCondition.Location = New System.Drawing.Point(631, 43)
        Me.gbCondition.Name = "gbCondition"
        Me.gbCondition.Size = New System.Drawing.Size(0, 245)
        Me.gbCondition.TabIndex = 25
        Me.gbCondition.TabStop = False
        Me.gbCondition.Text = "Condition"
        '
        'rdo8
        '
        Me.rdo8.AutoSize = True
        Me.rdo8.Location = New System.Drawing.Point(25, 217)
        Me.rdo8.Name = "rdo8"
        Me.rdo8.Size = New System.Drawing.Size(322, 20)
        Me.rdo8.TabIndex = 7
        Me.rdo8.Text = "8.ยอดขายแต่ละศูนย์แยกตามพนักงานขายในแต่ละเดือน"
        Me.rdo8.UseVisualStyleBackColor = True
        '
        'rdo7
        '
        Me.rdo7.AutoSize = True
        Me.rdo7.Location = New System.Drawing.Point(25, 189)
        Me.rdo7.Name = "rdo7"
        Me.rdo7.Size = New System.Drawing.Size(233, 20)
        Me.rdo7.TabIndex = 6
        Me.rdo7.Text = "7.สินค้าแต่ละSKU ที่ขายในแต่ละร้านค้า"
        Me.rdo7.UseVisualStyleBackColor = True
        '
        'rdo6
        '
        Me.rdo6.AutoSize = True
        Me.rdo6.Location = New System.Drawing.Point(25, 161)
        Me.rdo6.Name = "rdo6"
        Me.rdo6.Size = New System.Drawing.Size(311, 20)
        Me.rdo6.TabIndex = 5
        Me.rdo6.Text = "6.จำนวนของแถมที่ใช้ไปแต่ละพนักงานขายแต่ละเดือน"
        Me.rdo6.UseVisualStyleBackColor = True
        '
        'rdo5FreeBySalesByCust
        '
        Me.rdo5FreeBySalesByCust.AutoSize = True
        Me.rdo5FreeBySalesByCust.Location = New System.Drawing.Point(25, 133)
        Me.rdo5FreeBySalesByCust.Name = "rdo5FreeBySalesByCust"
        Me.rdo5FreeBySalesByCust.Size = New System.Drawing.Size(278, 20)
        Me.rdo5FreeBySalesByCust.TabIndex = 4
        Me.rdo5FreeBySalesByCust.Text = "5.จำนวนของแถมที่ใช้ไปแต่ละร้านค้าแต่ละเดือน"
        Me.rdo5FreeBySalesByCust.UseVisualStyleBackColor = True
        '
        'rdo4FreeItemByBranch
        '
        Me.rdo4FreeItemByBranch.AutoSize = True
        Me.rdo4FreeItemByBranch.Location = New System.Drawing.Point(25, 105)
        Me.rdo4FreeItemByBranch.Name = "rdo4FreeItemByBranch"
        Me.rdo4FreeItemByBranch.Size = New System.Drawing.Size(268, 20)
        Me.rdo4FreeItemByBranch.TabIndex = 3
        Me.rdo4FreeItemByBranch.Text = "4.จำนวนของแถมที่ใช้ไปแต่ละศูนย์แต่ละเดือน"
        Me.rdo4FreeItemByBranch.UseVisualStyleBackColor = True
        '
        'rdo3SalesOrderByCustByVan
        '
        Me.rdo3SalesOrderByCustByVan.AutoSize = True
        Me.rdo3SalesOrderByCustByVan.Location = New System.Drawing.Point(25, 77)
        Me.rdo3SalesOrderByCustByVan.Name = "rdo3SalesOrderByCustByVan"
        Me.rdo3SalesOrderByCustByVan.Size = New System.Drawing.Size(318, 20)
        Me.rdo3SalesOrderByCustByVan.TabIndex = 2
        Me.rdo3SalesOrderByCustByVan.Text = "3.ร้านค้าซื้อแต่ละเดือนของแต่ละหน่วยรถขายแต่ละศูนย์"
        Me.rdo3SalesOrderByCustByVan.UseVisualStyleBackColor = True
        '
        'rdo2VisitedCustomer
        '
        Me.rdo2VisitedCustomer.AutoSize = True
        Me.rdo2VisitedCustomer.Location = New System.Drawing.Point(25, 49)
        Me.rdo2VisitedCustomer.Name = "rdo2VisitedCustomer"
        Me.rdo2VisitedCustomer.Size = New System.Drawing.Size(329, 20)
        Me.rdo2VisitedCustomer.TabIndex = 1
        Me.rdo2VisitedCustomer.Text = "2.ร้านค้าเยี่ยมแต่ละเดือนของแต่ละหน่วยรถขายแต่ละศูนย์"
        Me.rdo2VisitedCustomer.UseVisualStyleBackColor = True
        '
        'rdo1SalesWorking
        '
        Me.rdo1SalesWorking.AutoSize = True
        Me.rdo1SalesWorking.Checked = True
        Me.rdo1SalesWorking.Location = New System.Drawing.Point(25, 21)
        Me.rdo1SalesWorking.Name = "rdo1SalesWorking"
        Me.rdo1SalesWorking.Size = New System.Drawing.Size(351, 20)
        Me.rdo1SalesWorking.TabIndex = 0
        Me.rdo1SalesWorking.TabStop = True
        Me.rdo1SalesWorking.Text = "1.จำนวนวันทำงานแต่ละเดือนของแต่ละหน่วยรถขายแต่ละศูนย์"
        Me.rdo1SalesWorking.UseVisualStyleBackColor = True
        '
        'gbItem
        '
        Me.gbItem.Controls.Add(Me.cmbClass)
        Me.gbItem.Controls.Add(Me.cmbCate)
        Me.gbItem.Controls.Add(Me.lbItem)
        Me.gbItem.Controls.Add(Me.btnSearchItem)
        Me.gbItem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbItem.Location = New System.Drawing.Point(12, 272)
        Me.gbItem.Name = "gbItem"
        Me.gbItem.Size = New System.Drawing.Size(362, 85)
        Me.gbItem.TabIndex = 26
        Me.gbItem.TabStop = False
        Me.gbItem.Text = "Item"
        Me.gbItem.UseCompatibleTextRendering = True
        '
        'cmbClass
        '
        Me.cmbClass.FormattingEnabled = True
        Me.cmbClass.Location = New System.Drawing.Point(70, 12)
        Me.cmbClass.Name = "cmbClass"
        Me.cmbClass.Size = New System.Drawing.Size(145, 21)
        Me.cmbClass.TabIndex = 10
        Me.cmbClass.Visible = False
        '
        'cmbCate
        '
        Me.cmbCate.FormattingEnabled = True
        Me.cmbCate.Location = New System.Drawing.Point(221, 12)
        Me.cmbCate.Name = "cmbCate"
        Me.cmbCate.Size = New System.Drawing.Size(134, 21)
        Me.cmbCate.TabIndex = 9
        Me.cmbCate.Visible = False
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
        'chbExcludingCN
        '
        Me.chbExcludingCN.AutoSize = True
        Me.chbExcludingCN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbExcludingCN.Location = New System.Drawing.Point(6, 5)
        Me.chbExcludingCN.Name = "chbExcludingCN"
        Me.chbExcludingCN.Size = New System.Drawing.Size(145, 17)
        Me.chbExcludingCN.TabIndex = 27
        Me.chbExcludingCN.Text = "Excluding Credit Note"
        Me.chbExcludingCN.UseVisualStyleBackColor = True
        '
        'frmCustomSalesReportVisitting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 440)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbItem)
        Me.Controls.Add(Me.gbCondition)
        Me.Controls.Add(Me.lblWork)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.gbSales)
        Me.Controls.Add(Me.gbSupervisor)
        Me.Controls.Add(Me.gbManager)
        Me.Controls.Add(Me.gbGM)
        Me.Controls.Add(Me.gbBranch)
        Me.Controls.Add(Me.GroupDate)
        Me.Controls.Add(Me.xpcReportName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomSalesReportVisitting"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupDate.ResumeLayout(False)
        Me.gbBranch.ResumeLayout(False)
        Me.gbBranch.PerformLayout()
        Me.gbGM.ResumeLayout(False)
        Me.gbGM.PerformLayout()
        Me.gbManager.ResumeLayout(False)
        Me.gbManager.PerformLayout()
        Me.gbSupervisor.ResumeLayout(False)
        Me.gbSupervisor.PerformLayout()
        Me.gbSales.ResumeLayout(False)
        Me.gbSales.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlCN.ResumeLayout(False)
        Me.pnlCN.PerformLayout()
        Me.gbCondition.ResumeLayout(False)
        Me.gbCondition.PerformLayout()
        Me.gbItem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
