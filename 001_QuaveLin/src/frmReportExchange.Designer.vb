<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportExchange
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
        Me.xpcReportName = New SteepValley.Windows.Forms.XPCaption()
        Me.gbDate = New System.Windows.Forms.GroupBox()
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker()
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbSelectVat = New System.Windows.Forms.GroupBox()
        Me.rdoExcludeVAT = New System.Windows.Forms.RadioButton()
        Me.rdoIncludeVAT = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlWork = New System.Windows.Forms.Panel()
        Me.lblWork = New System.Windows.Forms.Label()
        Me.pgbWork = New System.Windows.Forms.ProgressBar()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.gbBranch = New System.Windows.Forms.GroupBox()
        Me.txtranchNo = New System.Windows.Forms.TextBox()
        Me.lblBranchCode = New System.Windows.Forms.Label()
        Me.btnSearchBranch = New System.Windows.Forms.Button()
        Me.gbGManager = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lblGMCode = New System.Windows.Forms.Label()
        Me.btnSearchGM = New System.Windows.Forms.Button()
        Me.gbManager = New System.Windows.Forms.GroupBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.lblManagerCode = New System.Windows.Forms.Label()
        Me.btnSearchManager = New System.Windows.Forms.Button()
        Me.gbSupervisor = New System.Windows.Forms.GroupBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.lblSupCode = New System.Windows.Forms.Label()
        Me.btnSearchSupervisor = New System.Windows.Forms.Button()
        Me.gbSalesman = New System.Windows.Forms.GroupBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.lblSalesNo = New System.Windows.Forms.Label()
        Me.btnSearchSalesman = New System.Windows.Forms.Button()
        Me.gbClass = New System.Windows.Forms.GroupBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.lblClassCode = New System.Windows.Forms.Label()
        Me.btnSearchClass = New System.Windows.Forms.Button()
        Me.gbCategory = New System.Windows.Forms.GroupBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.lblCategoryCode = New System.Windows.Forms.Label()
        Me.btnSearchCategory = New System.Windows.Forms.Button()
        Me.gbDate.SuspendLayout()
        Me.gbSelectVat.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlWork.SuspendLayout()
        Me.gbBranch.SuspendLayout()
        Me.gbGManager.SuspendLayout()
        Me.gbManager.SuspendLayout()
        Me.gbSupervisor.SuspendLayout()
        Me.gbSalesman.SuspendLayout()
        Me.gbClass.SuspendLayout()
        Me.gbCategory.SuspendLayout()
        Me.SuspendLayout()
        '
        'xpcReportName
        '
        Me.xpcReportName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcReportName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcReportName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcReportName.Location = New System.Drawing.Point(0, 0)
        Me.xpcReportName.Name = "xpcReportName"
        Me.xpcReportName.Size = New System.Drawing.Size(719, 30)
        Me.xpcReportName.TabIndex = 55
        Me.xpcReportName.Text = " Exchange Report"
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.DTPToDate)
        Me.gbDate.Controls.Add(Me.DTPFromDate)
        Me.gbDate.Controls.Add(Me.Label2)
        Me.gbDate.Controls.Add(Me.Label1)
        Me.gbDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbDate.Location = New System.Drawing.Point(12, 36)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(213, 80)
        Me.gbDate.TabIndex = 56
        Me.gbDate.TabStop = False
        Me.gbDate.Text = "Date"
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPToDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(55, 47)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(144, 21)
        Me.DTPToDate.TabIndex = 4
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPFromDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(55, 20)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(144, 21)
        Me.DTPFromDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbSelectVat
        '
        Me.gbSelectVat.Controls.Add(Me.rdoExcludeVAT)
        Me.gbSelectVat.Controls.Add(Me.rdoIncludeVAT)
        Me.gbSelectVat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbSelectVat.Location = New System.Drawing.Point(231, 36)
        Me.gbSelectVat.Name = "gbSelectVat"
        Me.gbSelectVat.Size = New System.Drawing.Size(137, 80)
        Me.gbSelectVat.TabIndex = 57
        Me.gbSelectVat.TabStop = False
        Me.gbSelectVat.Text = "Select Display"
        '
        'rdoExcludeVAT
        '
        Me.rdoExcludeVAT.AutoSize = True
        Me.rdoExcludeVAT.Location = New System.Drawing.Point(10, 45)
        Me.rdoExcludeVAT.Name = "rdoExcludeVAT"
        Me.rdoExcludeVAT.Size = New System.Drawing.Size(103, 17)
        Me.rdoExcludeVAT.TabIndex = 2
        Me.rdoExcludeVAT.TabStop = True
        Me.rdoExcludeVAT.Text = "Excluding VAT"
        Me.rdoExcludeVAT.UseVisualStyleBackColor = True
        '
        'rdoIncludeVAT
        '
        Me.rdoIncludeVAT.AutoSize = True
        Me.rdoIncludeVAT.Location = New System.Drawing.Point(10, 22)
        Me.rdoIncludeVAT.Name = "rdoIncludeVAT"
        Me.rdoIncludeVAT.Size = New System.Drawing.Size(102, 17)
        Me.rdoIncludeVAT.TabIndex = 1
        Me.rdoIncludeVAT.TabStop = True
        Me.rdoIncludeVAT.Text = "Including VAT"
        Me.rdoIncludeVAT.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.pnlWork, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPreview, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPrint, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 384)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(719, 60)
        Me.TableLayoutPanel1.TabIndex = 58
        '
        'pnlWork
        '
        Me.pnlWork.Controls.Add(Me.lblWork)
        Me.pnlWork.Controls.Add(Me.pgbWork)
        Me.pnlWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWork.Location = New System.Drawing.Point(165, 3)
        Me.pnlWork.Name = "pnlWork"
        Me.pnlWork.Size = New System.Drawing.Size(475, 54)
        Me.pnlWork.TabIndex = 12
        '
        'lblWork
        '
        Me.lblWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblWork.Enabled = False
        Me.lblWork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblWork.ForeColor = System.Drawing.Color.Red
        Me.lblWork.Location = New System.Drawing.Point(0, 14)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(475, 20)
        Me.lblWork.TabIndex = 13
        Me.lblWork.Text = "Please wait..."
        Me.lblWork.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWork.Visible = False
        '
        'pgbWork
        '
        Me.pgbWork.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pgbWork.Enabled = False
        Me.pgbWork.Location = New System.Drawing.Point(0, 34)
        Me.pgbWork.Name = "pgbWork"
        Me.pgbWork.Size = New System.Drawing.Size(475, 20)
        Me.pgbWork.TabIndex = 12
        Me.pgbWork.Visible = False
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
        Me.Cancel_Button.Location = New System.Drawing.Point(646, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 54)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.Enabled = False
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = My.Resources.Resources.print
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(89, 3)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(70, 54)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.Visible = False
        '
        'gbBranch
        '
        Me.gbBranch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbBranch.Controls.Add(Me.txtranchNo)
        Me.gbBranch.Controls.Add(Me.lblBranchCode)
        Me.gbBranch.Controls.Add(Me.btnSearchBranch)
        Me.gbBranch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbBranch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbBranch.Location = New System.Drawing.Point(379, 36)
        Me.gbBranch.Name = "gbBranch"
        Me.gbBranch.Size = New System.Drawing.Size(330, 81)
        Me.gbBranch.TabIndex = 59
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
        'lblBranchCode
        '
        Me.lblBranchCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBranchCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBranchCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBranchCode.Location = New System.Drawing.Point(45, 17)
        Me.lblBranchCode.Name = "lblBranchCode"
        Me.lblBranchCode.Size = New System.Drawing.Size(279, 54)
        Me.lblBranchCode.TabIndex = 7
        Me.lblBranchCode.Text = "lblBranchCode"
        '
        'btnSearchBranch
        '
        Me.btnSearchBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchBranch.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchBranch.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchBranch.Location = New System.Drawing.Point(6, 41)
        Me.btnSearchBranch.Name = "btnSearchBranch"
        Me.btnSearchBranch.Size = New System.Drawing.Size(33, 30)
        Me.btnSearchBranch.TabIndex = 2
        Me.btnSearchBranch.TabStop = False
        '
        'gbGManager
        '
        Me.gbGManager.Controls.Add(Me.TextBox1)
        Me.gbGManager.Controls.Add(Me.lblGMCode)
        Me.gbGManager.Controls.Add(Me.btnSearchGM)
        Me.gbGManager.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbGManager.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbGManager.Location = New System.Drawing.Point(12, 122)
        Me.gbGManager.Name = "gbGManager"
        Me.gbGManager.Size = New System.Drawing.Size(330, 81)
        Me.gbGManager.TabIndex = 60
        Me.gbGManager.TabStop = False
        Me.gbGManager.Text = "General Manager"
        Me.gbGManager.UseCompatibleTextRendering = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(53, 85)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(82, 21)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.Visible = False
        '
        'lblGMCode
        '
        Me.lblGMCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGMCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGMCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblGMCode.Location = New System.Drawing.Point(45, 17)
        Me.lblGMCode.Name = "lblGMCode"
        Me.lblGMCode.Size = New System.Drawing.Size(279, 54)
        Me.lblGMCode.TabIndex = 7
        Me.lblGMCode.Text = "lblGMCode"
        '
        'btnSearchGM
        '
        Me.btnSearchGM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchGM.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchGM.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchGM.Location = New System.Drawing.Point(6, 41)
        Me.btnSearchGM.Name = "btnSearchGM"
        Me.btnSearchGM.Size = New System.Drawing.Size(33, 30)
        Me.btnSearchGM.TabIndex = 2
        Me.btnSearchGM.TabStop = False
        '
        'gbManager
        '
        Me.gbManager.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbManager.Controls.Add(Me.TextBox2)
        Me.gbManager.Controls.Add(Me.lblManagerCode)
        Me.gbManager.Controls.Add(Me.btnSearchManager)
        Me.gbManager.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbManager.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbManager.Location = New System.Drawing.Point(379, 122)
        Me.gbManager.Name = "gbManager"
        Me.gbManager.Size = New System.Drawing.Size(330, 81)
        Me.gbManager.TabIndex = 61
        Me.gbManager.TabStop = False
        Me.gbManager.Text = "Manager"
        Me.gbManager.UseCompatibleTextRendering = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(53, 85)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(82, 21)
        Me.TextBox2.TabIndex = 8
        Me.TextBox2.Text = "TextBox2"
        Me.TextBox2.Visible = False
        '
        'lblManagerCode
        '
        Me.lblManagerCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblManagerCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblManagerCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblManagerCode.Location = New System.Drawing.Point(45, 17)
        Me.lblManagerCode.Name = "lblManagerCode"
        Me.lblManagerCode.Size = New System.Drawing.Size(279, 54)
        Me.lblManagerCode.TabIndex = 7
        Me.lblManagerCode.Text = "lblManagerCode"
        '
        'btnSearchManager
        '
        Me.btnSearchManager.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchManager.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchManager.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchManager.Location = New System.Drawing.Point(6, 41)
        Me.btnSearchManager.Name = "btnSearchManager"
        Me.btnSearchManager.Size = New System.Drawing.Size(33, 30)
        Me.btnSearchManager.TabIndex = 2
        Me.btnSearchManager.TabStop = False
        '
        'gbSupervisor
        '
        Me.gbSupervisor.Controls.Add(Me.TextBox3)
        Me.gbSupervisor.Controls.Add(Me.lblSupCode)
        Me.gbSupervisor.Controls.Add(Me.btnSearchSupervisor)
        Me.gbSupervisor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbSupervisor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbSupervisor.Location = New System.Drawing.Point(12, 209)
        Me.gbSupervisor.Name = "gbSupervisor"
        Me.gbSupervisor.Size = New System.Drawing.Size(330, 81)
        Me.gbSupervisor.TabIndex = 62
        Me.gbSupervisor.TabStop = False
        Me.gbSupervisor.Text = "Supervisor"
        Me.gbSupervisor.UseCompatibleTextRendering = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(53, 85)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(82, 21)
        Me.TextBox3.TabIndex = 8
        Me.TextBox3.Text = "TextBox3"
        Me.TextBox3.Visible = False
        '
        'lblSupCode
        '
        Me.lblSupCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSupCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSupCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSupCode.Location = New System.Drawing.Point(45, 17)
        Me.lblSupCode.Name = "lblSupCode"
        Me.lblSupCode.Size = New System.Drawing.Size(279, 54)
        Me.lblSupCode.TabIndex = 7
        Me.lblSupCode.Text = "lblSupCode"
        '
        'btnSearchSupervisor
        '
        Me.btnSearchSupervisor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchSupervisor.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchSupervisor.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSupervisor.Location = New System.Drawing.Point(6, 41)
        Me.btnSearchSupervisor.Name = "btnSearchSupervisor"
        Me.btnSearchSupervisor.Size = New System.Drawing.Size(33, 30)
        Me.btnSearchSupervisor.TabIndex = 2
        Me.btnSearchSupervisor.TabStop = False
        '
        'gbSalesman
        '
        Me.gbSalesman.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSalesman.Controls.Add(Me.TextBox4)
        Me.gbSalesman.Controls.Add(Me.lblSalesNo)
        Me.gbSalesman.Controls.Add(Me.btnSearchSalesman)
        Me.gbSalesman.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbSalesman.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbSalesman.Location = New System.Drawing.Point(379, 209)
        Me.gbSalesman.Name = "gbSalesman"
        Me.gbSalesman.Size = New System.Drawing.Size(330, 81)
        Me.gbSalesman.TabIndex = 63
        Me.gbSalesman.TabStop = False
        Me.gbSalesman.Text = "Salesman"
        Me.gbSalesman.UseCompatibleTextRendering = True
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(53, 85)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(82, 21)
        Me.TextBox4.TabIndex = 8
        Me.TextBox4.Text = "TextBox4"
        Me.TextBox4.Visible = False
        '
        'lblSalesNo
        '
        Me.lblSalesNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSalesNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSalesNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblSalesNo.Location = New System.Drawing.Point(45, 17)
        Me.lblSalesNo.Name = "lblSalesNo"
        Me.lblSalesNo.Size = New System.Drawing.Size(279, 54)
        Me.lblSalesNo.TabIndex = 7
        Me.lblSalesNo.Text = "lblSalesNo"
        '
        'btnSearchSalesman
        '
        Me.btnSearchSalesman.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchSalesman.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchSalesman.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchSalesman.Location = New System.Drawing.Point(6, 41)
        Me.btnSearchSalesman.Name = "btnSearchSalesman"
        Me.btnSearchSalesman.Size = New System.Drawing.Size(33, 30)
        Me.btnSearchSalesman.TabIndex = 2
        Me.btnSearchSalesman.TabStop = False
        '
        'gbClass
        '
        Me.gbClass.Controls.Add(Me.TextBox5)
        Me.gbClass.Controls.Add(Me.lblClassCode)
        Me.gbClass.Controls.Add(Me.btnSearchClass)
        Me.gbClass.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbClass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbClass.Location = New System.Drawing.Point(12, 296)
        Me.gbClass.Name = "gbClass"
        Me.gbClass.Size = New System.Drawing.Size(330, 81)
        Me.gbClass.TabIndex = 64
        Me.gbClass.TabStop = False
        Me.gbClass.Text = "Class"
        Me.gbClass.UseCompatibleTextRendering = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(53, 85)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(82, 21)
        Me.TextBox5.TabIndex = 8
        Me.TextBox5.Text = "TextBox5"
        Me.TextBox5.Visible = False
        '
        'lblClassCode
        '
        Me.lblClassCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClassCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClassCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblClassCode.Location = New System.Drawing.Point(45, 17)
        Me.lblClassCode.Name = "lblClassCode"
        Me.lblClassCode.Size = New System.Drawing.Size(279, 54)
        Me.lblClassCode.TabIndex = 7
        Me.lblClassCode.Text = "lblClassCode"
        '
        'btnSearchClass
        '
        Me.btnSearchClass.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchClass.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchClass.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchClass.Location = New System.Drawing.Point(6, 41)
        Me.btnSearchClass.Name = "btnSearchClass"
        Me.btnSearchClass.Size = New System.Drawing.Size(33, 30)
        Me.btnSearchClass.TabIndex = 2
        Me.btnSearchClass.TabStop = False
        '
        'gbCategory
        '
        Me.gbCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCategory.Controls.Add(Me.TextBox6)
        Me.gbCategory.Controls.Add(Me.lblCategoryCode)
        Me.gbCategory.Controls.Add(Me.btnSearchCategory)
        Me.gbCategory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbCategory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.gbCategory.Location = New System.Drawing.Point(379, 296)
        Me.gbCategory.Name = "gbCategory"
        Me.gbCategory.Size = New System.Drawing.Size(330, 81)
        Me.gbCategory.TabIndex = 65
        Me.gbCategory.TabStop = False
        Me.gbCategory.Text = "Category"
        Me.gbCategory.UseCompatibleTextRendering = True
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(53, 85)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(82, 21)
        Me.TextBox6.TabIndex = 8
        Me.TextBox6.Text = "TextBox6"
        Me.TextBox6.Visible = False
        '
        'lblCategoryCode
        '
        Me.lblCategoryCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCategoryCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCategoryCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblCategoryCode.Location = New System.Drawing.Point(45, 17)
        Me.lblCategoryCode.Name = "lblCategoryCode"
        Me.lblCategoryCode.Size = New System.Drawing.Size(279, 54)
        Me.lblCategoryCode.TabIndex = 7
        Me.lblCategoryCode.Text = "lblCategoryCode"
        '
        'btnSearchCategory
        '
        Me.btnSearchCategory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchCategory.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSearchCategory.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSearchCategory.Location = New System.Drawing.Point(6, 41)
        Me.btnSearchCategory.Name = "btnSearchCategory"
        Me.btnSearchCategory.Size = New System.Drawing.Size(33, 30)
        Me.btnSearchCategory.TabIndex = 2
        Me.btnSearchCategory.TabStop = False
        '
        'frmReportExchange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(719, 444)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbCategory)
        Me.Controls.Add(Me.gbClass)
        Me.Controls.Add(Me.gbSalesman)
        Me.Controls.Add(Me.gbSupervisor)
        Me.Controls.Add(Me.gbManager)
        Me.Controls.Add(Me.gbGManager)
        Me.Controls.Add(Me.gbBranch)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.gbSelectVat)
        Me.Controls.Add(Me.gbDate)
        Me.Controls.Add(Me.xpcReportName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportExchange"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.gbDate.ResumeLayout(False)
        Me.gbSelectVat.ResumeLayout(False)
        Me.gbSelectVat.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlWork.ResumeLayout(False)
        Me.gbBranch.ResumeLayout(False)
        Me.gbBranch.PerformLayout()
        Me.gbGManager.ResumeLayout(False)
        Me.gbGManager.PerformLayout()
        Me.gbManager.ResumeLayout(False)
        Me.gbManager.PerformLayout()
        Me.gbSupervisor.ResumeLayout(False)
        Me.gbSupervisor.PerformLayout()
        Me.gbSalesman.ResumeLayout(False)
        Me.gbSalesman.PerformLayout()
        Me.gbClass.ResumeLayout(False)
        Me.gbClass.PerformLayout()
        Me.gbCategory.ResumeLayout(False)
        Me.gbCategory.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xpcReportName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbDate As System.Windows.Forms.GroupBox
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbSelectVat As System.Windows.Forms.GroupBox
    Friend WithEvents rdoExcludeVAT As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludeVAT As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlWork As System.Windows.Forms.Panel
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents pgbWork As System.Windows.Forms.ProgressBar
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents gbBranch As System.Windows.Forms.GroupBox
    Friend WithEvents txtranchNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBranchCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchBranch As System.Windows.Forms.Button
    Friend WithEvents gbGManager As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblGMCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchGM As System.Windows.Forms.Button
    Friend WithEvents gbManager As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lblManagerCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchManager As System.Windows.Forms.Button
    Friend WithEvents gbSupervisor As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents lblSupCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchSupervisor As System.Windows.Forms.Button
    Friend WithEvents gbSalesman As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents lblSalesNo As System.Windows.Forms.Label
    Friend WithEvents btnSearchSalesman As System.Windows.Forms.Button
    Friend WithEvents gbClass As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents lblClassCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchClass As System.Windows.Forms.Button
    Friend WithEvents gbCategory As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents lblCategoryCode As System.Windows.Forms.Label
    Friend WithEvents btnSearchCategory As System.Windows.Forms.Button
End Class
