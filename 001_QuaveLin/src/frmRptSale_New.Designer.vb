<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRptSale_New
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
        Me.chkSUMMARY_DAILY_SALES_OB = New System.Windows.Forms.CheckBox
        Me.chkBillDiscount = New System.Windows.Forms.CheckBox
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmbBranch = New System.Windows.Forms.ComboBox
        Me.txtranchNo = New System.Windows.Forms.TextBox
        Me.lbBranchCode = New System.Windows.Forms.Label
        Me.btnSearchBranch = New System.Windows.Forms.Button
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
        Me.gbCategory = New System.Windows.Forms.GroupBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.lbCategory = New System.Windows.Forms.Label
        Me.btnSearchCat = New System.Windows.Forms.Button
        Me.gbClass = New System.Windows.Forms.GroupBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.lbClass = New System.Windows.Forms.Label
        Me.btnSearchClass = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rdoCreditNoteOnly = New System.Windows.Forms.RadioButton
        Me.rdoExcludingCR = New System.Windows.Forms.RadioButton
        Me.rdoIncludingCR = New System.Windows.Forms.RadioButton
        Me.pnlTransactionSource = New System.Windows.Forms.Panel
        Me.chkSumAllSelectSalesman = New System.Windows.Forms.CheckBox
        Me.ChkPDA_Transaction = New System.Windows.Forms.CheckBox
        Me.ChkPC_Transaction = New System.Windows.Forms.CheckBox
        Me.pnlTempBill = New System.Windows.Forms.Panel
        Me.chkFreeItemIncluding = New System.Windows.Forms.CheckBox
        Me.chbTempBillOnly = New System.Windows.Forms.CheckBox
        Me.chbIncludeTempBill = New System.Windows.Forms.CheckBox
        Me.pnlOption = New System.Windows.Forms.Panel
        Me.chbViewByPayType = New System.Windows.Forms.CheckBox
        Me.chbEnableGraph = New System.Windows.Forms.CheckBox
        Me.pnlViewGraph = New System.Windows.Forms.Panel
        Me.pnlVAT = New System.Windows.Forms.Panel
        Me.rdoVAT = New System.Windows.Forms.RadioButton
        Me.rdoNONVAT = New System.Windows.Forms.RadioButton
        Me.GroupBoxDate.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.gbCategory.SuspendLayout()
        Me.gbClass.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlTransactionSource.SuspendLayout()
        Me.pnlTempBill.SuspendLayout()
        Me.pnlOption.SuspendLayout()
        Me.pnlViewGraph.SuspendLayout()
        Me.pnlVAT.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(754, 30)
        Me.XpCaption1.TabIndex = 10
        Me.XpCaption1.Text = "Summary Sales Report"
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Controls.Add(Me.chkSUMMARY_DAILY_SALES_OB)
        Me.GroupBoxDate.Controls.Add(Me.chkBillDiscount)
        Me.GroupBoxDate.Controls.Add(Me.DTPToDate)
        Me.GroupBoxDate.Controls.Add(Me.DTPFromDate)
        Me.GroupBoxDate.Controls.Add(Me.Label2)
        Me.GroupBoxDate.Controls.Add(Me.Label1)
        Me.GroupBoxDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBoxDate.Location = New System.Drawing.Point(12, 36)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(362, 80)
        Me.GroupBoxDate.TabIndex = 11
        Me.GroupBoxDate.TabStop = False
        Me.GroupBoxDate.Text = "Date"
        '
        'chkSUMMARY_DAILY_SALES_OB
        '
        Me.chkSUMMARY_DAILY_SALES_OB.AutoSize = True
        Me.chkSUMMARY_DAILY_SALES_OB.Location = New System.Drawing.Point(218, 47)
        Me.chkSUMMARY_DAILY_SALES_OB.Name = "chkSUMMARY_DAILY_SALES_OB"
        Me.chkSUMMARY_DAILY_SALES_OB.Size = New System.Drawing.Size(106, 17)
        Me.chkSUMMARY_DAILY_SALES_OB.TabIndex = 27
        Me.chkSUMMARY_DAILY_SALES_OB.Text = "Order Booking"
        Me.chkSUMMARY_DAILY_SALES_OB.UseVisualStyleBackColor = True
        '
        'chkBillDiscount
        '
        Me.chkBillDiscount.AutoSize = True
        Me.chkBillDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkBillDiscount.Location = New System.Drawing.Point(218, 18)
        Me.chkBillDiscount.Name = "chkBillDiscount"
        Me.chkBillDiscount.Size = New System.Drawing.Size(138, 17)
        Me.chkBillDiscount.TabIndex = 26
        Me.chkBillDiscount.Text = "Bill Discount Display"
        Me.chkBillDiscount.UseVisualStyleBackColor = True
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPToDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(62, 46)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(153, 22)
        Me.DTPToDate.TabIndex = 4
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPFromDate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(62, 18)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(153, 22)
        Me.DTPFromDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbBranch)
        Me.GroupBox5.Controls.Add(Me.txtranchNo)
        Me.GroupBox5.Controls.Add(Me.lbBranchCode)
        Me.GroupBox5.Controls.Add(Me.btnSearchBranch)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(380, 36)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(362, 81)
        Me.GroupBox5.TabIndex = 14
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Branch"
        Me.GroupBox5.UseCompatibleTextRendering = True
        '
        'cmbBranch
        '
        Me.cmbBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBranch.FormattingEnabled = True
        Me.cmbBranch.Location = New System.Drawing.Point(60, 32)
        Me.cmbBranch.Name = "cmbBranch"
        Me.cmbBranch.Size = New System.Drawing.Size(230, 21)
        Me.cmbBranch.TabIndex = 24
        Me.cmbBranch.Visible = False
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
        Me.lbBranchCode.Location = New System.Drawing.Point(53, 18)
        Me.lbBranchCode.Name = "lbBranchCode"
        Me.lbBranchCode.Size = New System.Drawing.Size(303, 51)
        Me.lbBranchCode.TabIndex = 7
        Me.lbBranchCode.Text = "lbBranchCode"
        '
        'btnSearchBranch
        '
        Me.btnSearchBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchBranch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchBranch.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchBranch.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchBranch.Name = "btnSearchBranch"
        Me.btnSearchBranch.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchBranch.TabIndex = 2
        Me.btnSearchBranch.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtGMCode)
        Me.GroupBox1.Controls.Add(Me.lbGMgrCode)
        Me.GroupBox1.Controls.Add(Me.btnSearchGM)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 122)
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
        Me.btnSearchGM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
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
        Me.GroupBox3.Location = New System.Drawing.Point(380, 122)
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
        Me.btnSearchMGR.FlatStyle = System.Windows.Forms.FlatStyle.Popup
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
        Me.GroupBox4.Location = New System.Drawing.Point(12, 209)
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
        Me.btnSearchSup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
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
        Me.GroupBox6.Location = New System.Drawing.Point(380, 209)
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
        Me.lbSalesCode.Location = New System.Drawing.Point(53, 18)
        Me.lbSalesCode.Name = "lbSalesCode"
        Me.lbSalesCode.Size = New System.Drawing.Size(303, 51)
        Me.lbSalesCode.TabIndex = 7
        Me.lbSalesCode.Text = "lbSalesCode"
        '
        'btnSearchSales
        '
        Me.btnSearchSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchSales.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchSales.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSales.Location = New System.Drawing.Point(6, 32)
        Me.btnSearchSales.Name = "btnSearchSales"
        Me.btnSearchSales.Size = New System.Drawing.Size(41, 37)
        Me.btnSearchSales.TabIndex = 2
        Me.btnSearchSales.TabStop = False
        '
        'gbCategory
        '
        Me.gbCategory.Controls.Add(Me.TextBox4)
        Me.gbCategory.Controls.Add(Me.lbCategory)
        Me.gbCategory.Controls.Add(Me.btnSearchCat)
        Me.gbCategory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbCategory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbCategory.Location = New System.Drawing.Point(380, 296)
        Me.gbCategory.Name = "gbCategory"
        Me.gbCategory.Size = New System.Drawing.Size(362, 81)
        Me.gbCategory.TabIndex = 21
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
        Me.lbCategory.Size = New System.Drawing.Size(303, 51)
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
        'gbClass
        '
        Me.gbClass.Controls.Add(Me.TextBox5)
        Me.gbClass.Controls.Add(Me.lbClass)
        Me.gbClass.Controls.Add(Me.btnSearchClass)
        Me.gbClass.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbClass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbClass.Location = New System.Drawing.Point(12, 296)
        Me.gbClass.Name = "gbClass"
        Me.gbClass.Size = New System.Drawing.Size(362, 81)
        Me.gbClass.TabIndex = 22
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
        Me.lbClass.Size = New System.Drawing.Size(303, 51)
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.22222!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 44.44444!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTransactionSource, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTempBill, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 454)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(754, 70)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'btnPreview
        '
        Me.btnPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = My.Resources.Resources.search
        Me.btnPreview.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPreview.Location = New System.Drawing.Point(4, 4)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 62)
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
        Me.Cancel_Button.Location = New System.Drawing.Point(670, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 62)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.rdoCreditNoteOnly)
        Me.Panel1.Controls.Add(Me.rdoExcludingCR)
        Me.Panel1.Controls.Add(Me.rdoIncludingCR)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(91, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(186, 62)
        Me.Panel1.TabIndex = 26
        '
        'rdoCreditNoteOnly
        '
        Me.rdoCreditNoteOnly.AutoSize = True
        Me.rdoCreditNoteOnly.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoCreditNoteOnly.Location = New System.Drawing.Point(6, 42)
        Me.rdoCreditNoteOnly.Name = "rdoCreditNoteOnly"
        Me.rdoCreditNoteOnly.Size = New System.Drawing.Size(116, 17)
        Me.rdoCreditNoteOnly.TabIndex = 29
        Me.rdoCreditNoteOnly.Text = "Credit Note Only"
        Me.rdoCreditNoteOnly.UseVisualStyleBackColor = True
        '
        'rdoExcludingCR
        '
        Me.rdoExcludingCR.AutoSize = True
        Me.rdoExcludingCR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoExcludingCR.Location = New System.Drawing.Point(6, 23)
        Me.rdoExcludingCR.Name = "rdoExcludingCR"
        Me.rdoExcludingCR.Size = New System.Drawing.Size(144, 17)
        Me.rdoExcludingCR.TabIndex = 28
        Me.rdoExcludingCR.Text = "Excluding Credit Note"
        Me.rdoExcludingCR.UseVisualStyleBackColor = True
        '
        'rdoIncludingCR
        '
        Me.rdoIncludingCR.AutoSize = True
        Me.rdoIncludingCR.Checked = True
        Me.rdoIncludingCR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoIncludingCR.Location = New System.Drawing.Point(6, 4)
        Me.rdoIncludingCR.Name = "rdoIncludingCR"
        Me.rdoIncludingCR.Size = New System.Drawing.Size(143, 17)
        Me.rdoIncludingCR.TabIndex = 27
        Me.rdoIncludingCR.TabStop = True
        Me.rdoIncludingCR.Text = "Including Credit Note"
        Me.rdoIncludingCR.UseVisualStyleBackColor = True
        '
        'pnlTransactionSource
        '
        Me.pnlTransactionSource.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlTransactionSource.Controls.Add(Me.chkSumAllSelectSalesman)
        Me.pnlTransactionSource.Controls.Add(Me.ChkPDA_Transaction)
        Me.pnlTransactionSource.Controls.Add(Me.ChkPC_Transaction)
        Me.pnlTransactionSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTransactionSource.Location = New System.Drawing.Point(413, 4)
        Me.pnlTransactionSource.Name = "pnlTransactionSource"
        Me.pnlTransactionSource.Size = New System.Drawing.Size(250, 62)
        Me.pnlTransactionSource.TabIndex = 27
        '
        'chkSumAllSelectSalesman
        '
        Me.chkSumAllSelectSalesman.AutoSize = True
        Me.chkSumAllSelectSalesman.Checked = True
        Me.chkSumAllSelectSalesman.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSumAllSelectSalesman.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkSumAllSelectSalesman.Location = New System.Drawing.Point(12, 44)
        Me.chkSumAllSelectSalesman.Name = "chkSumAllSelectSalesman"
        Me.chkSumAllSelectSalesman.Size = New System.Drawing.Size(178, 17)
        Me.chkSumAllSelectSalesman.TabIndex = 26
        Me.chkSumAllSelectSalesman.Text = "Sum All Selected Salesman"
        Me.chkSumAllSelectSalesman.UseVisualStyleBackColor = True
        '
        'ChkPDA_Transaction
        '
        Me.ChkPDA_Transaction.AutoSize = True
        Me.ChkPDA_Transaction.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ChkPDA_Transaction.Location = New System.Drawing.Point(12, 25)
        Me.ChkPDA_Transaction.Name = "ChkPDA_Transaction"
        Me.ChkPDA_Transaction.Size = New System.Drawing.Size(179, 17)
        Me.ChkPDA_Transaction.TabIndex = 26
        Me.ChkPDA_Transaction.Text = "Invoice From Smart Device"
        Me.ChkPDA_Transaction.UseVisualStyleBackColor = True
        '
        'ChkPC_Transaction
        '
        Me.ChkPC_Transaction.AutoSize = True
        Me.ChkPC_Transaction.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.ChkPC_Transaction.Location = New System.Drawing.Point(12, 6)
        Me.ChkPC_Transaction.Name = "ChkPC_Transaction"
        Me.ChkPC_Transaction.Size = New System.Drawing.Size(165, 17)
        Me.ChkPC_Transaction.TabIndex = 25
        Me.ChkPC_Transaction.Text = "Invoice From Back Office"
        Me.ChkPC_Transaction.UseVisualStyleBackColor = True
        '
        'pnlTempBill
        '
        Me.pnlTempBill.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlTempBill.Controls.Add(Me.chkFreeItemIncluding)
        Me.pnlTempBill.Controls.Add(Me.chbTempBillOnly)
        Me.pnlTempBill.Controls.Add(Me.chbIncludeTempBill)
        Me.pnlTempBill.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTempBill.Location = New System.Drawing.Point(284, 4)
        Me.pnlTempBill.Name = "pnlTempBill"
        Me.pnlTempBill.Size = New System.Drawing.Size(122, 62)
        Me.pnlTempBill.TabIndex = 25
        '
        'chkFreeItemIncluding
        '
        Me.chkFreeItemIncluding.AutoSize = True
        Me.chkFreeItemIncluding.Enabled = False
        Me.chkFreeItemIncluding.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkFreeItemIncluding.Location = New System.Drawing.Point(3, 42)
        Me.chkFreeItemIncluding.Name = "chkFreeItemIncluding"
        Me.chkFreeItemIncluding.Size = New System.Drawing.Size(137, 17)
        Me.chkFreeItemIncluding.TabIndex = 29
        Me.chkFreeItemIncluding.Text = "Including Free Item"
        Me.chkFreeItemIncluding.UseVisualStyleBackColor = True
        Me.chkFreeItemIncluding.Visible = False
        '
        'chbTempBillOnly
        '
        Me.chbTempBillOnly.AutoSize = True
        Me.chbTempBillOnly.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbTempBillOnly.Location = New System.Drawing.Point(3, 24)
        Me.chbTempBillOnly.Name = "chbTempBillOnly"
        Me.chbTempBillOnly.Size = New System.Drawing.Size(136, 17)
        Me.chbTempBillOnly.TabIndex = 25
        Me.chbTempBillOnly.Text = "Temporary Bill Only"
        Me.chbTempBillOnly.UseVisualStyleBackColor = True
        '
        'chbIncludeTempBill
        '
        Me.chbIncludeTempBill.AutoSize = True
        Me.chbIncludeTempBill.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbIncludeTempBill.Location = New System.Drawing.Point(3, 6)
        Me.chbIncludeTempBill.Name = "chbIncludeTempBill"
        Me.chbIncludeTempBill.Size = New System.Drawing.Size(163, 17)
        Me.chbIncludeTempBill.TabIndex = 24
        Me.chbIncludeTempBill.Text = "Including Temporary Bill"
        Me.chbIncludeTempBill.UseVisualStyleBackColor = True
        '
        'pnlOption
        '
        Me.pnlOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlOption.Controls.Add(Me.chbViewByPayType)
        Me.pnlOption.Location = New System.Drawing.Point(292, 396)
        Me.pnlOption.Name = "pnlOption"
        Me.pnlOption.Size = New System.Drawing.Size(223, 26)
        Me.pnlOption.TabIndex = 27
        '
        'chbViewByPayType
        '
        Me.chbViewByPayType.AutoSize = True
        Me.chbViewByPayType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbViewByPayType.ForeColor = System.Drawing.Color.Red
        Me.chbViewByPayType.Location = New System.Drawing.Point(3, 3)
        Me.chbViewByPayType.Name = "chbViewByPayType"
        Me.chbViewByPayType.Size = New System.Drawing.Size(182, 17)
        Me.chbViewByPayType.TabIndex = 28
        Me.chbViewByPayType.Text = "View by Customer Pay Type"
        Me.chbViewByPayType.UseVisualStyleBackColor = True
        '
        'chbEnableGraph
        '
        Me.chbEnableGraph.AutoSize = True
        Me.chbEnableGraph.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbEnableGraph.ForeColor = System.Drawing.Color.Red
        Me.chbEnableGraph.Location = New System.Drawing.Point(3, 3)
        Me.chbEnableGraph.Name = "chbEnableGraph"
        Me.chbEnableGraph.Size = New System.Drawing.Size(116, 17)
        Me.chbEnableGraph.TabIndex = 29
        Me.chbEnableGraph.Text = "View with Graph"
        Me.chbEnableGraph.UseVisualStyleBackColor = True
        '
        'pnlViewGraph
        '
        Me.pnlViewGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlViewGraph.Controls.Add(Me.chbEnableGraph)
        Me.pnlViewGraph.Location = New System.Drawing.Point(292, 422)
        Me.pnlViewGraph.Name = "pnlViewGraph"
        Me.pnlViewGraph.Size = New System.Drawing.Size(223, 26)
        Me.pnlViewGraph.TabIndex = 30
        '
        'pnlVAT
        '
        Me.pnlVAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlVAT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlVAT.Controls.Add(Me.rdoNONVAT)
        Me.pnlVAT.Controls.Add(Me.rdoVAT)
        Me.pnlVAT.Location = New System.Drawing.Point(91, 398)
        Me.pnlVAT.Name = "pnlVAT"
        Me.pnlVAT.Size = New System.Drawing.Size(194, 50)
        Me.pnlVAT.TabIndex = 31
        '
        'rdoVAT
        '
        Me.rdoVAT.AutoSize = True
        Me.rdoVAT.Checked = True
        Me.rdoVAT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoVAT.Location = New System.Drawing.Point(6, 3)
        Me.rdoVAT.Name = "rdoVAT"
        Me.rdoVAT.Size = New System.Drawing.Size(47, 17)
        Me.rdoVAT.TabIndex = 32
        Me.rdoVAT.TabStop = True
        Me.rdoVAT.Text = "VAT"
        Me.rdoVAT.UseVisualStyleBackColor = True
        '
        'rdoNONVAT
        '
        Me.rdoNONVAT.AutoSize = True
        Me.rdoNONVAT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.rdoNONVAT.Location = New System.Drawing.Point(6, 24)
        Me.rdoNONVAT.Name = "rdoNONVAT"
        Me.rdoNONVAT.Size = New System.Drawing.Size(72, 17)
        Me.rdoNONVAT.TabIndex = 33
        Me.rdoNONVAT.TabStop = True
        Me.rdoNONVAT.Text = "NON VAT"
        Me.rdoNONVAT.UseVisualStyleBackColor = True
        '
        'frmRptSale_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 524)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlVAT)
        Me.Controls.Add(Me.pnlViewGraph)
        Me.Controls.Add(Me.pnlOption)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.gbClass)
        Me.Controls.Add(Me.gbCategory)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBoxDate)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptSale_New"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBoxDate.ResumeLayout(False)
        Me.GroupBoxDate.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.gbCategory.ResumeLayout(False)
        Me.gbCategory.PerformLayout()
        Me.gbClass.ResumeLayout(False)
        Me.gbClass.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlTransactionSource.ResumeLayout(False)
        Me.pnlTransactionSource.PerformLayout()
        Me.pnlTempBill.ResumeLayout(False)
        Me.pnlTempBill.PerformLayout()
        Me.pnlOption.ResumeLayout(False)
        Me.pnlOption.PerformLayout()
        Me.pnlViewGraph.ResumeLayout(False)
        Me.pnlViewGraph.PerformLayout()
        Me.pnlVAT.ResumeLayout(False)
        Me.pnlVAT.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lbBranchCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchBranch As System.Windows.Forms.Button
    Friend WithEvents txtranchNo As System.Windows.Forms.TextBox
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
    Friend WithEvents gbCategory As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents lbCategory As System.Windows.Forms.Label
    Friend WithEvents btnSearchCat As System.Windows.Forms.Button
    Friend WithEvents gbClass As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents lbClass As System.Windows.Forms.Label
    Friend WithEvents btnSearchClass As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmbBranch As System.Windows.Forms.ComboBox
    Friend WithEvents pnlTempBill As System.Windows.Forms.Panel
    Friend WithEvents chbTempBillOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chbIncludeTempBill As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdoExcludingCR As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludingCR As System.Windows.Forms.RadioButton
    Friend WithEvents pnlTransactionSource As System.Windows.Forms.Panel
    Friend WithEvents ChkPDA_Transaction As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPC_Transaction As System.Windows.Forms.CheckBox
    Friend WithEvents chkSumAllSelectSalesman As System.Windows.Forms.CheckBox
    Friend WithEvents chkFreeItemIncluding As System.Windows.Forms.CheckBox
    Friend WithEvents chkBillDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents chkSUMMARY_DAILY_SALES_OB As System.Windows.Forms.CheckBox
    Friend WithEvents pnlOption As System.Windows.Forms.Panel
    Friend WithEvents chbViewByPayType As System.Windows.Forms.CheckBox
    Friend WithEvents chbEnableGraph As System.Windows.Forms.CheckBox
    Friend WithEvents pnlViewGraph As System.Windows.Forms.Panel
    Friend WithEvents rdoCreditNoteOnly As System.Windows.Forms.RadioButton
    Friend WithEvents pnlVAT As System.Windows.Forms.Panel
    Friend WithEvents rdoNONVAT As System.Windows.Forms.RadioButton
    Friend WithEvents rdoVAT As System.Windows.Forms.RadioButton
End Class
