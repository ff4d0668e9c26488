<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _ 
Partial Class frmFreeSPTarget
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.lblAccName = New System.Windows.Forms.Label()
        Me.btnLookupEmp = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRefCode = New System.Windows.Forms.TextBox()
        Me.gboxEffectiveDate = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker()
        Me.chbAlway = New System.Windows.Forms.CheckBox()
        Me.txtPromTargetDesc = New System.Windows.Forms.TextBox()
        Me.btnLookupTarget = New System.Windows.Forms.Button()
        Me.txtPromTargetCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.gboxTarget = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBalanceAmt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtActualAmt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTargetAmt = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.gboxAccount = New System.Windows.Forms.GroupBox()
        Me.btnEditBudget = New System.Windows.Forms.Button()
        Me.btnNewBudget = New System.Windows.Forms.Button()
        Me.lblCostCenterCode = New System.Windows.Forms.Label()
        Me.lblSubAccCode = New System.Windows.Forms.Label()
        Me.lblAccCode = New System.Windows.Forms.Label()
        Me.lblBudgetDesc = New System.Windows.Forms.Label()
        Me.btnBudgetLookup = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtBudgetCode = New System.Windows.Forms.TextBox()
        Me.lblDocStatus = New System.Windows.Forms.Label()
        Me.lblLastModified = New System.Windows.Forms.Label()
        Me.btnApproved = New System.Windows.Forms.Button()
        Me.dgProduct = New System.Windows.Forms.DataGridView()
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTargetAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColActualAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTargetQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColActualQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColActualQtyDisplay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpageItem = New System.Windows.Forms.TabPage()
        Me.btnDeleteTarget = New System.Windows.Forms.Button()
        Me.btnEditTarget = New System.Windows.Forms.Button()
        Me.GroupBoxProduct = New System.Windows.Forms.GroupBox()
        Me.lblSeq = New System.Windows.Forms.Label()
        Me.btnAddTarget = New System.Windows.Forms.Button()
        Me.lblItemDesc = New System.Windows.Forms.Label()
        Me.btnLookupProduct = New System.Windows.Forms.Button()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tpageSales = New System.Windows.Forms.TabPage()
        Me.btnViewSalesActual = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnSelectSales = New System.Windows.Forms.Button()
        Me.dgSales = New System.Windows.Forms.DataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.gbDatetime = New System.Windows.Forms.GroupBox()
        Me.labelTime = New System.Windows.Forms.Label()
        Me.labelDate = New System.Windows.Forms.Label()
        Me.ColSalesSeq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSalesName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSalesTargetAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSalesActual = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        Me.gboxEffectiveDate.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.gboxTarget.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.gboxAccount.SuspendLayout()
        CType(Me.dgProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpageItem.SuspendLayout()
        Me.GroupBoxProduct.SuspendLayout()
        Me.tpageSales.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgSales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDatetime.SuspendLayout()
        Me.SuspendLayout()
        '
        'xpcFormName
        '
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.Location = New System.Drawing.Point(12, 12)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(200, 30)
        Me.xpcFormName.TabIndex = 0
        Me.xpcFormName.Text = "Special   Free Target"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtNote)
        Me.GroupBox1.Controls.Add(Me.lblAccName)
        Me.GroupBox1.Controls.Add(Me.btnLookupEmp)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtRefCode)
        Me.GroupBox1.Controls.Add(Me.gboxEffectiveDate)
        Me.GroupBox1.Controls.Add(Me.txtPromTargetDesc)
        Me.GroupBox1.Controls.Add(Me.btnLookupTarget)
        Me.GroupBox1.Controls.Add(Me.txtPromTargetCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TabControl2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(920, 194)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(65, 126)
        Me.txtNote.MaxLength = 100
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(436, 36)
        Me.txtNote.TabIndex = 4
        '
        'lblAccName
        '
        Me.lblAccName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAccName.Location = New System.Drawing.Point(221, 99)
        Me.lblAccName.Name = "lblAccName"
        Me.lblAccName.Size = New System.Drawing.Size(280, 21)
        Me.lblAccName.TabIndex = 38
        Me.lblAccName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupEmp
        '
        Me.btnLookupEmp.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupEmp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupEmp.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupEmp.Location = New System.Drawing.Point(191, 97)
        Me.btnLookupEmp.Name = "btnLookupEmp"
        Me.btnLookupEmp.Size = New System.Drawing.Size(24, 24)
        Me.btnLookupEmp.TabIndex = 37
        Me.btnLookupEmp.TabStop = False
        Me.btnLookupEmp.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 16)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "ผู้ดูแลงบ :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRefCode
        '
        Me.txtRefCode.Location = New System.Drawing.Point(65, 99)
        Me.txtRefCode.MaxLength = 20
        Me.txtRefCode.Name = "txtRefCode"
        Me.txtRefCode.Size = New System.Drawing.Size(120, 21)
        Me.txtRefCode.TabIndex = 3
        '
        'gboxEffectiveDate
        '
        Me.gboxEffectiveDate.Controls.Add(Me.Label6)
        Me.gboxEffectiveDate.Controls.Add(Me.Label5)
        Me.gboxEffectiveDate.Controls.Add(Me.dtEndDate)
        Me.gboxEffectiveDate.Controls.Add(Me.dtStartDate)
        Me.gboxEffectiveDate.Controls.Add(Me.chbAlway)
        Me.gboxEffectiveDate.Location = New System.Drawing.Point(16, 47)
        Me.gboxEffectiveDate.Name = "gboxEffectiveDate"
        Me.gboxEffectiveDate.Size = New System.Drawing.Size(485, 46)
        Me.gboxEffectiveDate.TabIndex = 2
        Me.gboxEffectiveDate.TabStop = False
        Me.gboxEffectiveDate.Text = "Effective Date"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(196, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "To :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "From :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtEndDate
        '
        Me.dtEndDate.CustomFormat = "dd MMMM yyyy"
        Me.dtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtEndDate.Location = New System.Drawing.Point(238, 17)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.Size = New System.Drawing.Size(140, 21)
        Me.dtEndDate.TabIndex = 1
        '
        'dtStartDate
        '
        Me.dtStartDate.CustomFormat = "dd MMMM yyyy"
        Me.dtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtStartDate.Location = New System.Drawing.Point(49, 17)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.Size = New System.Drawing.Size(140, 21)
        Me.dtStartDate.TabIndex = 0
        '
        'chbAlway
        '
        Me.chbAlway.Location = New System.Drawing.Point(393, 16)
        Me.chbAlway.Name = "chbAlway"
        Me.chbAlway.Size = New System.Drawing.Size(79, 24)
        Me.chbAlway.TabIndex = 2
        Me.chbAlway.Text = "All Time"
        '
        'txtPromTargetDesc
        '
        Me.txtPromTargetDesc.BackColor = System.Drawing.Color.Pink
        Me.txtPromTargetDesc.Location = New System.Drawing.Point(201, 21)
        Me.txtPromTargetDesc.MaxLength = 50
        Me.txtPromTargetDesc.Name = "txtPromTargetDesc"
        Me.txtPromTargetDesc.Size = New System.Drawing.Size(300, 21)
        Me.txtPromTargetDesc.TabIndex = 1
        '
        'btnLookupTarget
        '
        Me.btnLookupTarget.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupTarget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupTarget.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupTarget.Location = New System.Drawing.Point(171, 19)
        Me.btnLookupTarget.Name = "btnLookupTarget"
        Me.btnLookupTarget.Size = New System.Drawing.Size(24, 24)
        Me.btnLookupTarget.TabIndex = 3
        Me.btnLookupTarget.TabStop = False
        Me.btnLookupTarget.UseVisualStyleBackColor = False
        '
        'txtPromTargetCode
        '
        Me.txtPromTargetCode.BackColor = System.Drawing.Color.Pink
        Me.txtPromTargetCode.Location = New System.Drawing.Point(65, 20)
        Me.txtPromTargetCode.MaxLength = 10
        Me.txtPromTargetCode.Name = "txtPromTargetCode"
        Me.txtPromTargetCode.Size = New System.Drawing.Size(100, 21)
        Me.txtPromTargetCode.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Code :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 16)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Note :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl2
        '
        Me.TabControl2.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl2.Location = New System.Drawing.Point(507, 20)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(403, 172)
        Me.TabControl2.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl2.TabIndex = 58
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gboxTarget)
        Me.TabPage1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(395, 143)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Target"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'gboxTarget
        '
        Me.gboxTarget.Controls.Add(Me.Label7)
        Me.gboxTarget.Controls.Add(Me.txtBalanceAmt)
        Me.gboxTarget.Controls.Add(Me.Label4)
        Me.gboxTarget.Controls.Add(Me.txtActualAmt)
        Me.gboxTarget.Controls.Add(Me.Label10)
        Me.gboxTarget.Controls.Add(Me.txtTargetAmt)
        Me.gboxTarget.Location = New System.Drawing.Point(6, 2)
        Me.gboxTarget.Name = "gboxTarget"
        Me.gboxTarget.Size = New System.Drawing.Size(265, 115)
        Me.gboxTarget.TabIndex = 5
        Me.gboxTarget.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 16)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "Balance Amount :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBalanceAmt
        '
        Me.txtBalanceAmt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtBalanceAmt.Location = New System.Drawing.Point(120, 74)
        Me.txtBalanceAmt.Name = "txtBalanceAmt"
        Me.txtBalanceAmt.ReadOnly = True
        Me.txtBalanceAmt.Size = New System.Drawing.Size(100, 22)
        Me.txtBalanceAmt.TabIndex = 51
        Me.txtBalanceAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 16)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Actual Amount :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtActualAmt
        '
        Me.txtActualAmt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtActualAmt.Location = New System.Drawing.Point(120, 47)
        Me.txtActualAmt.Name = "txtActualAmt"
        Me.txtActualAmt.ReadOnly = True
        Me.txtActualAmt.Size = New System.Drawing.Size(100, 22)
        Me.txtActualAmt.TabIndex = 49
        Me.txtActualAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 16)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Target Amount :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTargetAmt
        '
        Me.txtTargetAmt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTargetAmt.Location = New System.Drawing.Point(120, 20)
        Me.txtTargetAmt.Name = "txtTargetAmt"
        Me.txtTargetAmt.Size = New System.Drawing.Size(100, 22)
        Me.txtTargetAmt.TabIndex = 0
        Me.txtTargetAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gboxAccount)
        Me.TabPage2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(395, 143)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Budget"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'gboxAccount
        '
        Me.gboxAccount.Controls.Add(Me.btnEditBudget)
        Me.gboxAccount.Controls.Add(Me.btnNewBudget)
        Me.gboxAccount.Controls.Add(Me.lblCostCenterCode)
        Me.gboxAccount.Controls.Add(Me.lblSubAccCode)
        Me.gboxAccount.Controls.Add(Me.lblAccCode)
        Me.gboxAccount.Controls.Add(Me.lblBudgetDesc)
        Me.gboxAccount.Controls.Add(Me.btnBudgetLookup)
        Me.gboxAccount.Controls.Add(Me.Label11)
        Me.gboxAccount.Controls.Add(Me.Label12)
        Me.gboxAccount.Controls.Add(Me.Label13)
        Me.gboxAccount.Controls.Add(Me.Label14)
        Me.gboxAccount.Controls.Add(Me.txtBudgetCode)
        Me.gboxAccount.Location = New System.Drawing.Point(3, 2)
        Me.gboxAccount.Name = "gboxAccount"
        Me.gboxAccount.Size = New System.Drawing.Size(387, 137)
        Me.gboxAccount.TabIndex = 57
        Me.gboxAccount.TabStop = False
        '
        'btnEditBudget
        '
        Me.btnEditBudget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditBudget.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnEditBudget.Location = New System.Drawing.Point(317, 12)
        Me.btnEditBudget.Name = "btnEditBudget"
        Me.btnEditBudget.Size = New System.Drawing.Size(60, 24)
        Me.btnEditBudget.TabIndex = 23
        Me.btnEditBudget.TabStop = False
        Me.btnEditBudget.Text = "Edit"
        '
        'btnNewBudget
        '
        Me.btnNewBudget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNewBudget.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNewBudget.Location = New System.Drawing.Point(251, 12)
        Me.btnNewBudget.Name = "btnNewBudget"
        Me.btnNewBudget.Size = New System.Drawing.Size(60, 24)
        Me.btnNewBudget.TabIndex = 22
        Me.btnNewBudget.TabStop = False
        Me.btnNewBudget.Text = "New"
        '
        'lblCostCenterCode
        '
        Me.lblCostCenterCode.BackColor = System.Drawing.SystemColors.Info
        Me.lblCostCenterCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCostCenterCode.Location = New System.Drawing.Point(115, 108)
        Me.lblCostCenterCode.Name = "lblCostCenterCode"
        Me.lblCostCenterCode.Size = New System.Drawing.Size(100, 20)
        Me.lblCostCenterCode.TabIndex = 17
        Me.lblCostCenterCode.Text = "lblCostCenterCode"
        Me.lblCostCenterCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSubAccCode
        '
        Me.lblSubAccCode.BackColor = System.Drawing.SystemColors.Info
        Me.lblSubAccCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSubAccCode.Location = New System.Drawing.Point(115, 85)
        Me.lblSubAccCode.Name = "lblSubAccCode"
        Me.lblSubAccCode.Size = New System.Drawing.Size(100, 20)
        Me.lblSubAccCode.TabIndex = 16
        Me.lblSubAccCode.Text = "lblSubAccCode"
        Me.lblSubAccCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAccCode
        '
        Me.lblAccCode.BackColor = System.Drawing.SystemColors.Info
        Me.lblAccCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAccCode.Location = New System.Drawing.Point(115, 62)
        Me.lblAccCode.Name = "lblAccCode"
        Me.lblAccCode.Size = New System.Drawing.Size(100, 20)
        Me.lblAccCode.TabIndex = 15
        Me.lblAccCode.Text = "lblAccCode"
        Me.lblAccCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBudgetDesc
        '
        Me.lblBudgetDesc.BackColor = System.Drawing.Color.Pink
        Me.lblBudgetDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBudgetDesc.Location = New System.Drawing.Point(115, 39)
        Me.lblBudgetDesc.Name = "lblBudgetDesc"
        Me.lblBudgetDesc.Size = New System.Drawing.Size(262, 20)
        Me.lblBudgetDesc.TabIndex = 14
        Me.lblBudgetDesc.Text = "lblBudgetDesc"
        Me.lblBudgetDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBudgetLookup
        '
        Me.btnBudgetLookup.BackColor = System.Drawing.SystemColors.Control
        Me.btnBudgetLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBudgetLookup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnBudgetLookup.Location = New System.Drawing.Point(221, 13)
        Me.btnBudgetLookup.Name = "btnBudgetLookup"
        Me.btnBudgetLookup.Size = New System.Drawing.Size(24, 24)
        Me.btnBudgetLookup.TabIndex = 13
        Me.btnBudgetLookup.TabStop = False
        Me.btnBudgetLookup.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 110)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(103, 16)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Cost Center Code :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 16)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Sub Account Code :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(9, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 16)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Account Code :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(12, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 16)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Budget Code :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBudgetCode
        '
        Me.txtBudgetCode.BackColor = System.Drawing.Color.Pink
        Me.txtBudgetCode.Location = New System.Drawing.Point(115, 15)
        Me.txtBudgetCode.MaxLength = 30
        Me.txtBudgetCode.Name = "txtBudgetCode"
        Me.txtBudgetCode.Size = New System.Drawing.Size(100, 21)
        Me.txtBudgetCode.TabIndex = 6
        Me.txtBudgetCode.Text = "txtBudgetCode"
        '
        'lblDocStatus
        '
        Me.lblDocStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocStatus.Enabled = False
        Me.lblDocStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDocStatus.ForeColor = System.Drawing.Color.Green
        Me.lblDocStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDocStatus.Location = New System.Drawing.Point(324, 17)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(166, 21)
        Me.lblDocStatus.TabIndex = 59
        Me.lblDocStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDocStatus.Visible = False
        '
        'lblLastModified
        '
        Me.lblLastModified.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLastModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLastModified.Enabled = False
        Me.lblLastModified.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblLastModified.ForeColor = System.Drawing.Color.Green
        Me.lblLastModified.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastModified.Location = New System.Drawing.Point(589, 17)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.Size = New System.Drawing.Size(166, 21)
        Me.lblLastModified.TabIndex = 56
        Me.lblLastModified.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblLastModified.Visible = False
        '
        'btnApproved
        '
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.Enabled = False
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.Location = New System.Drawing.Point(218, 12)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 33
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        Me.btnApproved.Visible = False
        '
        'dgProduct
        '
        Me.dgProduct.AllowUserToAddRows = False
        Me.dgProduct.AllowUserToDeleteRows = False
        Me.dgProduct.AllowUserToResizeRows = False
        Me.dgProduct.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgProduct.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgProduct.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSeq, Me.ColItemCode, Me.ColItemDesc, Me.ColTargetAmt, Me.ColActualAmt, Me.ColTargetQty, Me.ColActualQty, Me.ColActualQtyDisplay})
        Me.dgProduct.Location = New System.Drawing.Point(6, 79)
        Me.dgProduct.Name = "dgProduct"
        Me.dgProduct.ReadOnly = True
        Me.dgProduct.RowHeadersWidth = 30
        Me.dgProduct.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgProduct.ShowCellErrors = False
        Me.dgProduct.ShowCellToolTips = False
        Me.dgProduct.ShowEditingIcon = False
        Me.dgProduct.ShowRowErrors = False
        Me.dgProduct.Size = New System.Drawing.Size(900, 62)
        Me.dgProduct.TabIndex = 34
        '
        'ColSeq
        '
        Me.ColSeq.DataPropertyName = "SeqNo"
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Width = 40
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        Me.ColItemCode.Width = 140
        '
        'ColItemDesc
        '
        Me.ColItemDesc.DataPropertyName = "ItemDesc"
        Me.ColItemDesc.HeaderText = "Description"
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 300
        '
        'ColTargetAmt
        '
        Me.ColTargetAmt.DataPropertyName = "TargetAmt"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "#,##0.00"
        Me.ColTargetAmt.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColTargetAmt.HeaderText = "Target Aount"
        Me.ColTargetAmt.Name = "ColTargetAmt"
        Me.ColTargetAmt.ReadOnly = True
        Me.ColTargetAmt.Visible = False
        '
        'ColActualAmt
        '
        Me.ColActualAmt.DataPropertyName = "ActualAmt"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "#,##0.00"
        Me.ColActualAmt.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColActualAmt.HeaderText = "Actual Amount"
        Me.ColActualAmt.Name = "ColActualAmt"
        Me.ColActualAmt.ReadOnly = True
        Me.ColActualAmt.Width = 120
        '
        'ColTargetQty
        '
        Me.ColTargetQty.DataPropertyName = "TargetQty"
        Me.ColTargetQty.HeaderText = "Target Quantity"
        Me.ColTargetQty.Name = "ColTargetQty"
        Me.ColTargetQty.ReadOnly = True
        Me.ColTargetQty.Visible = False
        '
        'ColActualQty
        '
        Me.ColActualQty.DataPropertyName = "ActualQty"
        Me.ColActualQty.HeaderText = "Actual Quantity"
        Me.ColActualQty.Name = "ColActualQty"
        Me.ColActualQty.ReadOnly = True
        Me.ColActualQty.Visible = False
        Me.ColActualQty.Width = 200
        '
        'ColActualQtyDisplay
        '
        Me.ColActualQtyDisplay.DataPropertyName = "QtyDisplay"
        Me.ColActualQtyDisplay.HeaderText = "Actual Quantity"
        Me.ColActualQtyDisplay.Name = "ColActualQtyDisplay"
        Me.ColActualQtyDisplay.ReadOnly = True
        Me.ColActualQtyDisplay.Width = 200
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.tpageItem)
        Me.TabControl1.Controls.Add(Me.tpageSales)
        Me.TabControl1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 248)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(920, 212)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 1
        '
        'tpageItem
        '
        Me.tpageItem.Controls.Add(Me.btnDeleteTarget)
        Me.tpageItem.Controls.Add(Me.btnEditTarget)
        Me.tpageItem.Controls.Add(Me.GroupBoxProduct)
        Me.tpageItem.Controls.Add(Me.dgProduct)
        Me.tpageItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.tpageItem.Location = New System.Drawing.Point(4, 25)
        Me.tpageItem.Name = "tpageItem"
        Me.tpageItem.Padding = New System.Windows.Forms.Padding(3)
        Me.tpageItem.Size = New System.Drawing.Size(912, 183)
        Me.tpageItem.TabIndex = 0
        Me.tpageItem.Text = "Set Product"
        Me.tpageItem.UseVisualStyleBackColor = True
        '
        'btnDeleteTarget
        '
        Me.btnDeleteTarget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteTarget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteTarget.Location = New System.Drawing.Point(6, 147)
        Me.btnDeleteTarget.Name = "btnDeleteTarget"
        Me.btnDeleteTarget.Size = New System.Drawing.Size(100, 30)
        Me.btnDeleteTarget.TabIndex = 2
        Me.btnDeleteTarget.Text = "DELETE FROM Target"
        Me.btnDeleteTarget.UseVisualStyleBackColor = True
        '
        'btnEditTarget
        '
        Me.btnEditTarget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditTarget.Enabled = False
        Me.btnEditTarget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditTarget.Location = New System.Drawing.Point(112, 147)
        Me.btnEditTarget.Name = "btnEditTarget"
        Me.btnEditTarget.Size = New System.Drawing.Size(100, 30)
        Me.btnEditTarget.TabIndex = 1
        Me.btnEditTarget.Text = "Edit Target"
        Me.btnEditTarget.UseVisualStyleBackColor = True
        Me.btnEditTarget.Visible = False
        '
        'GroupBoxProduct
        '
        Me.GroupBoxProduct.Controls.Add(Me.lblSeq)
        Me.GroupBoxProduct.Controls.Add(Me.btnAddTarget)
        Me.GroupBoxProduct.Controls.Add(Me.lblItemDesc)
        Me.GroupBoxProduct.Controls.Add(Me.btnLookupProduct)
        Me.GroupBoxProduct.Controls.Add(Me.txtItemCode)
        Me.GroupBoxProduct.Controls.Add(Me.Label9)
        Me.GroupBoxProduct.Controls.Add(Me.Label8)
        Me.GroupBoxProduct.Location = New System.Drawing.Point(4, 3)
        Me.GroupBoxProduct.Name = "GroupBoxProduct"
        Me.GroupBoxProduct.Size = New System.Drawing.Size(755, 70)
        Me.GroupBoxProduct.TabIndex = 0
        Me.GroupBoxProduct.TabStop = False
        Me.GroupBoxProduct.Text = "Product Information"
        '
        'lblSeq
        '
        Me.lblSeq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeq.Location = New System.Drawing.Point(15, 33)
        Me.lblSeq.Name = "lblSeq"
        Me.lblSeq.Size = New System.Drawing.Size(26, 20)
        Me.lblSeq.TabIndex = 39
        Me.lblSeq.Text = "lblSeq"
        Me.lblSeq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAddTarget
        '
        Me.btnAddTarget.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddTarget.Location = New System.Drawing.Point(647, 28)
        Me.btnAddTarget.Name = "btnAddTarget"
        Me.btnAddTarget.Size = New System.Drawing.Size(100, 30)
        Me.btnAddTarget.TabIndex = 1
        Me.btnAddTarget.Text = "Add Target"
        Me.btnAddTarget.UseVisualStyleBackColor = True
        '
        'lblItemDesc
        '
        Me.lblItemDesc.BackColor = System.Drawing.Color.Pink
        Me.lblItemDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblItemDesc.Location = New System.Drawing.Point(203, 33)
        Me.lblItemDesc.Name = "lblItemDesc"
        Me.lblItemDesc.Size = New System.Drawing.Size(438, 21)
        Me.lblItemDesc.TabIndex = 39
        Me.lblItemDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupProduct
        '
        Me.btnLookupProduct.BackColor = System.Drawing.SystemColors.Control
        Me.btnLookupProduct.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupProduct.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnLookupProduct.Location = New System.Drawing.Point(173, 31)
        Me.btnLookupProduct.Name = "btnLookupProduct"
        Me.btnLookupProduct.Size = New System.Drawing.Size(24, 24)
        Me.btnLookupProduct.TabIndex = 38
        Me.btnLookupProduct.TabStop = False
        Me.btnLookupProduct.UseVisualStyleBackColor = False
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.Color.Pink
        Me.txtItemCode.Location = New System.Drawing.Point(47, 33)
        Me.txtItemCode.MaxLength = 20
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(120, 21)
        Me.txtItemCode.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(49, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 13)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "Code"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(205, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Description"
        '
        'tpageSales
        '
        Me.tpageSales.Controls.Add(Me.btnViewSalesActual)
        Me.tpageSales.Controls.Add(Me.GroupBox3)
        Me.tpageSales.Controls.Add(Me.dgSales)
        Me.tpageSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.tpageSales.Location = New System.Drawing.Point(4, 25)
        Me.tpageSales.Name = "tpageSales"
        Me.tpageSales.Padding = New System.Windows.Forms.Padding(3)
        Me.tpageSales.Size = New System.Drawing.Size(912, 183)
        Me.tpageSales.TabIndex = 1
        Me.tpageSales.Text = "Set Salesman"
        Me.tpageSales.UseVisualStyleBackColor = True
        '
        'btnViewSalesActual
        '
        Me.btnViewSalesActual.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnViewSalesActual.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnViewSalesActual.Location = New System.Drawing.Point(6, 147)
        Me.btnViewSalesActual.Name = "btnViewSalesActual"
        Me.btnViewSalesActual.Size = New System.Drawing.Size(249, 30)
        Me.btnViewSalesActual.TabIndex = 1
        Me.btnViewSalesActual.Text = "View Free Actual of Sales"
        Me.btnViewSalesActual.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnSelectSales)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(755, 60)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Salesman Information"
        '
        'btnSelectSales
        '
        Me.btnSelectSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectSales.Location = New System.Drawing.Point(6, 20)
        Me.btnSelectSales.Name = "btnSelectSales"
        Me.btnSelectSales.Size = New System.Drawing.Size(120, 30)
        Me.btnSelectSales.TabIndex = 0
        Me.btnSelectSales.Text = "Select Salesman"
        Me.btnSelectSales.UseVisualStyleBackColor = True
        '
        'dgSales
        '
        Me.dgSales.AllowUserToAddRows = False
        Me.dgSales.AllowUserToDeleteRows = False
        Me.dgSales.AllowUserToResizeRows = False
        Me.dgSales.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSales.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesSeq, Me.ColSalesNo, Me.ColSalesName, Me.ColSalesTargetAmt, Me.ColSalesActual})
        Me.dgSales.Location = New System.Drawing.Point(6, 69)
        Me.dgSales.Name = "dgSales"
        Me.dgSales.ReadOnly = True
        Me.dgSales.RowHeadersWidth = 30
        Me.dgSales.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSales.ShowCellErrors = False
        Me.dgSales.ShowCellToolTips = False
        Me.dgSales.ShowEditingIcon = False
        Me.dgSales.ShowRowErrors = False
        Me.dgSales.Size = New System.Drawing.Size(900, 72)
        Me.dgSales.TabIndex = 35
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'gbDatetime
        '
        Me.gbDatetime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDatetime.Controls.Add(Me.labelTime)
        Me.gbDatetime.Controls.Add(Me.labelDate)
        Me.gbDatetime.Location = New System.Drawing.Point(761, 2)
        Me.gbDatetime.Name = "gbDatetime"
        Me.gbDatetime.Size = New System.Drawing.Size(171, 44)
        Me.gbDatetime.TabIndex = 41
        Me.gbDatetime.TabStop = False
        Me.gbDatetime.Text = "Date/Time"
        '
        'labelTime
        '
        Me.labelTime.BackColor = System.Drawing.Color.Black
        Me.labelTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.labelTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.labelTime.ForeColor = System.Drawing.Color.Red
        Me.labelTime.Location = New System.Drawing.Point(95, 14)
        Me.labelTime.Name = "labelTime"
        Me.labelTime.Size = New System.Drawing.Size(70, 24)
        Me.labelTime.TabIndex = 1
        Me.labelTime.Text = "00:00:00"
        Me.labelTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelDate
        '
        Me.labelDate.BackColor = System.Drawing.Color.Black
        Me.labelDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.labelDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.labelDate.ForeColor = System.Drawing.Color.Red
        Me.labelDate.Location = New System.Drawing.Point(6, 14)
        Me.labelDate.Name = "labelDate"
        Me.labelDate.Size = New System.Drawing.Size(86, 24)
        Me.labelDate.TabIndex = 0
        Me.labelDate.Text = "00/00/0000"
        Me.labelDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ColSalesSeq
        '
        Me.ColSalesSeq.DataPropertyName = "SeqNo"
        Me.ColSalesSeq.HeaderText = "#"
        Me.ColSalesSeq.Name = "ColSalesSeq"
        Me.ColSalesSeq.ReadOnly = True
        Me.ColSalesSeq.Width = 40
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman Code"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        Me.ColSalesNo.Width = 140
        '
        'ColSalesName
        '
        Me.ColSalesName.DataPropertyName = "SalesName"
        Me.ColSalesName.HeaderText = "Salesman Name"
        Me.ColSalesName.Name = "ColSalesName"
        Me.ColSalesName.ReadOnly = True
        Me.ColSalesName.Width = 300
        '
        'ColSalesTargetAmt
        '
        Me.ColSalesTargetAmt.DataPropertyName = "TargetAmt"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "#,##0.00"
        Me.ColSalesTargetAmt.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColSalesTargetAmt.HeaderText = "Target"
        Me.ColSalesTargetAmt.Name = "ColSalesTargetAmt"
        Me.ColSalesTargetAmt.ReadOnly = True
        Me.ColSalesTargetAmt.Visible = False
        '
        'ColSalesActual
        '
        Me.ColSalesActual.DataPropertyName = "ActualAmt"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "#,##0.00"
        Me.ColSalesActual.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColSalesActual.HeaderText = "Actual"
        Me.ColSalesActual.Name = "ColSalesActual"
        Me.ColSalesActual.ReadOnly = True
        Me.ColSalesActual.Visible = False
        '
        'frmFreeSPTarget
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 472)
        Me.Controls.Add(Me.gbDatetime)
        Me.Controls.Add(Me.lblDocStatus)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.lblLastModified)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.xpcFormName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFreeSPTarget"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Special   Free Target"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gboxEffectiveDate.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.gboxTarget.ResumeLayout(False)
        Me.gboxTarget.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.gboxAccount.ResumeLayout(False)
        Me.gboxAccount.PerformLayout()
        CType(Me.dgProduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpageItem.ResumeLayout(False)
        Me.GroupBoxProduct.ResumeLayout(False)
        Me.GroupBoxProduct.PerformLayout()
        Me.tpageSales.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgSales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDatetime.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents txtPromTargetCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPromTargetDesc As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupTarget As System.Windows.Forms.Button
    Friend WithEvents gboxEffectiveDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chbAlway As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRefCode As System.Windows.Forms.TextBox
    Friend WithEvents dgProduct As System.Windows.Forms.DataGridView
    Friend WithEvents btnLookupEmp As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpageItem As System.Windows.Forms.TabPage
    Friend WithEvents tpageSales As System.Windows.Forms.TabPage
    Friend WithEvents lblAccName As System.Windows.Forms.Label
    Friend WithEvents GroupBoxProduct As System.Windows.Forms.GroupBox
    Friend WithEvents btnLookupProduct As System.Windows.Forms.Button
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents lblItemDesc As System.Windows.Forms.Label
    Friend WithEvents btnAddTarget As System.Windows.Forms.Button
    Friend WithEvents btnDeleteTarget As System.Windows.Forms.Button
    Friend WithEvents btnEditTarget As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblSeq As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents gbDatetime As System.Windows.Forms.GroupBox
    Friend WithEvents labelTime As System.Windows.Forms.Label
    Friend WithEvents labelDate As System.Windows.Forms.Label
    Friend WithEvents lblLastModified As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectSales As System.Windows.Forms.Button
    Friend WithEvents dgSales As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDocStatus As System.Windows.Forms.Label
    Friend WithEvents txtTargetAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents gboxTarget As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtActualAmt As System.Windows.Forms.TextBox
    Friend WithEvents btnViewSalesActual As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBalanceAmt As System.Windows.Forms.TextBox
    Friend WithEvents gboxAccount As System.Windows.Forms.GroupBox
    Friend WithEvents btnEditBudget As System.Windows.Forms.Button
    Friend WithEvents btnNewBudget As System.Windows.Forms.Button
    Friend WithEvents lblCostCenterCode As System.Windows.Forms.Label
    Friend WithEvents lblSubAccCode As System.Windows.Forms.Label
    Friend WithEvents lblAccCode As System.Windows.Forms.Label
    Friend WithEvents lblBudgetDesc As System.Windows.Forms.Label
    Friend WithEvents btnBudgetLookup As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtBudgetCode As System.Windows.Forms.TextBox
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTargetAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColActualAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTargetQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColActualQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColActualQtyDisplay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesTargetAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesActual As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
