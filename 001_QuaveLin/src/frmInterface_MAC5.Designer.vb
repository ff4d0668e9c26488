<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInterface_MAC5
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.chbGoodsReceived = New System.Windows.Forms.CheckBox()
        Me.pgbGoodsReceived = New System.Windows.Forms.ProgressBar()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.chbImportSelectAll = New System.Windows.Forms.CheckBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.chbSalesman = New System.Windows.Forms.CheckBox()
        Me.pgbSalesman = New System.Windows.Forms.ProgressBar()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.chbVan = New System.Windows.Forms.CheckBox()
        Me.pgbVan = New System.Windows.Forms.ProgressBar()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chbArea = New System.Windows.Forms.CheckBox()
        Me.pgbArea = New System.Windows.Forms.ProgressBar()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chbProduct = New System.Windows.Forms.CheckBox()
        Me.pgbProduct = New System.Windows.Forms.ProgressBar()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.pnlTransfer = New System.Windows.Forms.Panel()
        Me.chbTransfer = New System.Windows.Forms.CheckBox()
        Me.pgbTransfer = New System.Windows.Forms.ProgressBar()
        Me.pnlCreditNote = New System.Windows.Forms.Panel()
        Me.chbCreditNote = New System.Windows.Forms.CheckBox()
        Me.pgbReturn = New System.Windows.Forms.ProgressBar()
        Me.pnlSales = New System.Windows.Forms.Panel()
        Me.chbSalesCA = New System.Windows.Forms.CheckBox()
        Me.pgbSales = New System.Windows.Forms.ProgressBar()
        Me.pnlCustOneTime = New System.Windows.Forms.Panel()
        Me.chbCustomerOneTime = New System.Windows.Forms.CheckBox()
        Me.pgbCustOneTime = New System.Windows.Forms.ProgressBar()
        Me.gbDate = New System.Windows.Forms.GroupBox()
        Me.chbAllDate = New System.Windows.Forms.CheckBox()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.chbExportSelectAll = New System.Windows.Forms.CheckBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblPleasewait = New System.Windows.Forms.Label()
        Me.lblWork = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.pnlTransfer.SuspendLayout()
        Me.pnlCreditNote.SuspendLayout()
        Me.pnlSales.SuspendLayout()
        Me.pnlCustOneTime.SuspendLayout()
        Me.gbDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.ForestGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.DarkGreen
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(584, 32)
        Me.XpCaption1.TabIndex = 22
        Me.XpCaption1.Text = "Interface data on MAC5 <Text>"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(14, 39)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(556, 312)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 23
        '
        'TabPage1
        '
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.Panel8)
        Me.TabPage1.Controls.Add(Me.btnImport)
        Me.TabPage1.Controls.Add(Me.chbImportSelectAll)
        Me.TabPage1.Controls.Add(Me.Panel7)
        Me.TabPage1.Controls.Add(Me.Panel6)
        Me.TabPage1.Controls.Add(Me.Panel5)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(548, 282)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Import"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.chbGoodsReceived)
        Me.Panel8.Controls.Add(Me.pgbGoodsReceived)
        Me.Panel8.Location = New System.Drawing.Point(50, 174)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(443, 30)
        Me.Panel8.TabIndex = 53
        '
        'chbGoodsReceived
        '
        Me.chbGoodsReceived.AutoSize = True
        Me.chbGoodsReceived.Location = New System.Drawing.Point(3, 3)
        Me.chbGoodsReceived.Name = "chbGoodsReceived"
        Me.chbGoodsReceived.Size = New System.Drawing.Size(113, 18)
        Me.chbGoodsReceived.TabIndex = 4
        Me.chbGoodsReceived.Text = "Goods Received"
        Me.chbGoodsReceived.UseVisualStyleBackColor = True
        '
        'pgbGoodsReceived
        '
        Me.pgbGoodsReceived.Location = New System.Drawing.Point(160, 3)
        Me.pgbGoodsReceived.Name = "pgbGoodsReceived"
        Me.pgbGoodsReceived.Size = New System.Drawing.Size(117, 16)
        Me.pgbGoodsReceived.TabIndex = 35
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnImport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnImport.Location = New System.Drawing.Point(208, 242)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(117, 32)
        Me.btnImport.TabIndex = 52
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'chbImportSelectAll
        '
        Me.chbImportSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbImportSelectAll.AutoSize = True
        Me.chbImportSelectAll.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbImportSelectAll.Location = New System.Drawing.Point(53, 256)
        Me.chbImportSelectAll.Name = "chbImportSelectAll"
        Me.chbImportSelectAll.Size = New System.Drawing.Size(82, 18)
        Me.chbImportSelectAll.TabIndex = 51
        Me.chbImportSelectAll.Text = "Select All"
        Me.chbImportSelectAll.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.chbSalesman)
        Me.Panel7.Controls.Add(Me.pgbSalesman)
        Me.Panel7.Location = New System.Drawing.Point(50, 138)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(443, 30)
        Me.Panel7.TabIndex = 50
        '
        'chbSalesman
        '
        Me.chbSalesman.AutoSize = True
        Me.chbSalesman.Location = New System.Drawing.Point(3, 3)
        Me.chbSalesman.Name = "chbSalesman"
        Me.chbSalesman.Size = New System.Drawing.Size(76, 18)
        Me.chbSalesman.TabIndex = 4
        Me.chbSalesman.Text = "Salesman"
        Me.chbSalesman.UseVisualStyleBackColor = True
        '
        'pgbSalesman
        '
        Me.pgbSalesman.Location = New System.Drawing.Point(160, 3)
        Me.pgbSalesman.Name = "pgbSalesman"
        Me.pgbSalesman.Size = New System.Drawing.Size(117, 16)
        Me.pgbSalesman.TabIndex = 35
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.chbVan)
        Me.Panel6.Controls.Add(Me.pgbVan)
        Me.Panel6.Location = New System.Drawing.Point(50, 102)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(443, 30)
        Me.Panel6.TabIndex = 49
        '
        'chbVan
        '
        Me.chbVan.AutoSize = True
        Me.chbVan.Location = New System.Drawing.Point(3, 3)
        Me.chbVan.Name = "chbVan"
        Me.chbVan.Size = New System.Drawing.Size(47, 18)
        Me.chbVan.TabIndex = 4
        Me.chbVan.Text = "Van"
        Me.chbVan.UseVisualStyleBackColor = True
        '
        'pgbVan
        '
        Me.pgbVan.Location = New System.Drawing.Point(160, 3)
        Me.pgbVan.Name = "pgbVan"
        Me.pgbVan.Size = New System.Drawing.Size(117, 16)
        Me.pgbVan.TabIndex = 35
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.chbArea)
        Me.Panel5.Controls.Add(Me.pgbArea)
        Me.Panel5.Location = New System.Drawing.Point(50, 66)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(443, 30)
        Me.Panel5.TabIndex = 48
        '
        'chbArea
        '
        Me.chbArea.AutoSize = True
        Me.chbArea.Location = New System.Drawing.Point(3, 3)
        Me.chbArea.Name = "chbArea"
        Me.chbArea.Size = New System.Drawing.Size(51, 18)
        Me.chbArea.TabIndex = 4
        Me.chbArea.Text = "Area"
        Me.chbArea.UseVisualStyleBackColor = True
        '
        'pgbArea
        '
        Me.pgbArea.Location = New System.Drawing.Point(160, 3)
        Me.pgbArea.Name = "pgbArea"
        Me.pgbArea.Size = New System.Drawing.Size(117, 16)
        Me.pgbArea.TabIndex = 35
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.chbProduct)
        Me.Panel4.Controls.Add(Me.pgbProduct)
        Me.Panel4.Location = New System.Drawing.Point(50, 30)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(443, 30)
        Me.Panel4.TabIndex = 47
        '
        'chbProduct
        '
        Me.chbProduct.AutoSize = True
        Me.chbProduct.Location = New System.Drawing.Point(3, 3)
        Me.chbProduct.Name = "chbProduct"
        Me.chbProduct.Size = New System.Drawing.Size(69, 18)
        Me.chbProduct.TabIndex = 4
        Me.chbProduct.Text = "Product"
        Me.chbProduct.UseVisualStyleBackColor = True
        '
        'pgbProduct
        '
        Me.pgbProduct.Location = New System.Drawing.Point(160, 3)
        Me.pgbProduct.Name = "pgbProduct"
        Me.pgbProduct.Size = New System.Drawing.Size(117, 16)
        Me.pgbProduct.TabIndex = 35
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.pnlTransfer)
        Me.TabPage2.Controls.Add(Me.pnlCreditNote)
        Me.TabPage2.Controls.Add(Me.pnlSales)
        Me.TabPage2.Controls.Add(Me.pnlCustOneTime)
        Me.TabPage2.Controls.Add(Me.gbDate)
        Me.TabPage2.Controls.Add(Me.btnExport)
        Me.TabPage2.Controls.Add(Me.chbExportSelectAll)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(548, 282)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Export"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'pnlTransfer
        '
        Me.pnlTransfer.Controls.Add(Me.chbTransfer)
        Me.pnlTransfer.Controls.Add(Me.pgbTransfer)
        Me.pnlTransfer.Location = New System.Drawing.Point(50, 188)
        Me.pnlTransfer.Name = "pnlTransfer"
        Me.pnlTransfer.Size = New System.Drawing.Size(443, 30)
        Me.pnlTransfer.TabIndex = 49
        '
        'chbTransfer
        '
        Me.chbTransfer.AutoSize = True
        Me.chbTransfer.Location = New System.Drawing.Point(3, 3)
        Me.chbTransfer.Name = "chbTransfer"
        Me.chbTransfer.Size = New System.Drawing.Size(71, 18)
        Me.chbTransfer.TabIndex = 5
        Me.chbTransfer.Text = "Transfer"
        Me.chbTransfer.UseVisualStyleBackColor = True
        '
        'pgbTransfer
        '
        Me.pgbTransfer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbTransfer.Location = New System.Drawing.Point(160, 3)
        Me.pgbTransfer.Name = "pgbTransfer"
        Me.pgbTransfer.Size = New System.Drawing.Size(117, 16)
        Me.pgbTransfer.TabIndex = 45
        '
        'pnlCreditNote
        '
        Me.pnlCreditNote.Controls.Add(Me.chbCreditNote)
        Me.pnlCreditNote.Controls.Add(Me.pgbReturn)
        Me.pnlCreditNote.Location = New System.Drawing.Point(50, 152)
        Me.pnlCreditNote.Name = "pnlCreditNote"
        Me.pnlCreditNote.Size = New System.Drawing.Size(443, 30)
        Me.pnlCreditNote.TabIndex = 48
        '
        'chbCreditNote
        '
        Me.chbCreditNote.AutoSize = True
        Me.chbCreditNote.Location = New System.Drawing.Point(3, 3)
        Me.chbCreditNote.Name = "chbCreditNote"
        Me.chbCreditNote.Size = New System.Drawing.Size(89, 18)
        Me.chbCreditNote.TabIndex = 3
        Me.chbCreditNote.Text = "Credit Note"
        Me.chbCreditNote.UseVisualStyleBackColor = True
        '
        'pgbReturn
        '
        Me.pgbReturn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbReturn.Location = New System.Drawing.Point(160, 3)
        Me.pgbReturn.Name = "pgbReturn"
        Me.pgbReturn.Size = New System.Drawing.Size(117, 16)
        Me.pgbReturn.TabIndex = 44
        '
        'pnlSales
        '
        Me.pnlSales.Controls.Add(Me.chbSalesCA)
        Me.pnlSales.Controls.Add(Me.pgbSales)
        Me.pnlSales.Location = New System.Drawing.Point(50, 116)
        Me.pnlSales.Name = "pnlSales"
        Me.pnlSales.Size = New System.Drawing.Size(443, 30)
        Me.pnlSales.TabIndex = 47
        '
        'chbSalesCA
        '
        Me.chbSalesCA.AutoSize = True
        Me.chbSalesCA.Location = New System.Drawing.Point(3, 3)
        Me.chbSalesCA.Name = "chbSalesCA"
        Me.chbSalesCA.Size = New System.Drawing.Size(53, 18)
        Me.chbSalesCA.TabIndex = 0
        Me.chbSalesCA.Text = "Sales"
        Me.chbSalesCA.UseVisualStyleBackColor = True
        '
        'pgbSales
        '
        Me.pgbSales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbSales.Location = New System.Drawing.Point(160, 3)
        Me.pgbSales.Name = "pgbSales"
        Me.pgbSales.Size = New System.Drawing.Size(117, 16)
        Me.pgbSales.TabIndex = 43
        '
        'pnlCustOneTime
        '
        Me.pnlCustOneTime.Controls.Add(Me.chbCustomerOneTime)
        Me.pnlCustOneTime.Controls.Add(Me.pgbCustOneTime)
        Me.pnlCustOneTime.Location = New System.Drawing.Point(50, 80)
        Me.pnlCustOneTime.Name = "pnlCustOneTime"
        Me.pnlCustOneTime.Size = New System.Drawing.Size(443, 30)
        Me.pnlCustOneTime.TabIndex = 46
        '
        'chbCustomerOneTime
        '
        Me.chbCustomerOneTime.AutoSize = True
        Me.chbCustomerOneTime.Location = New System.Drawing.Point(3, 3)
        Me.chbCustomerOneTime.Name = "chbCustomerOneTime"
        Me.chbCustomerOneTime.Size = New System.Drawing.Size(78, 18)
        Me.chbCustomerOneTime.TabIndex = 4
        Me.chbCustomerOneTime.Text = "Customer"
        Me.chbCustomerOneTime.UseVisualStyleBackColor = True
        '
        'pgbCustOneTime
        '
        Me.pgbCustOneTime.Location = New System.Drawing.Point(160, 3)
        Me.pgbCustOneTime.Name = "pgbCustOneTime"
        Me.pgbCustOneTime.Size = New System.Drawing.Size(117, 16)
        Me.pgbCustOneTime.TabIndex = 35
        '
        'gbDate
        '
        Me.gbDate.Controls.Add(Me.chbAllDate)
        Me.gbDate.Controls.Add(Me.dtpDateTo)
        Me.gbDate.Controls.Add(Me.dtpDateFrom)
        Me.gbDate.Controls.Add(Me.Label2)
        Me.gbDate.Controls.Add(Me.Label1)
        Me.gbDate.Location = New System.Drawing.Point(6, 6)
        Me.gbDate.Name = "gbDate"
        Me.gbDate.Size = New System.Drawing.Size(534, 54)
        Me.gbDate.TabIndex = 42
        Me.gbDate.TabStop = False
        '
        'chbAllDate
        '
        Me.chbAllDate.AutoSize = True
        Me.chbAllDate.Checked = True
        Me.chbAllDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAllDate.Location = New System.Drawing.Point(6, 22)
        Me.chbAllDate.Name = "chbAllDate"
        Me.chbAllDate.Size = New System.Drawing.Size(68, 18)
        Me.chbAllDate.TabIndex = 42
        Me.chbAllDate.Text = "All Date"
        Me.chbAllDate.UseVisualStyleBackColor = True
        '
        'dtpDateTo
        '
        Me.dtpDateTo.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateTo.Enabled = False
        Me.dtpDateTo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(343, 20)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(144, 22)
        Me.dtpDateTo.TabIndex = 32
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateFrom.Enabled = False
        Me.dtpDateFrom.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(142, 20)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(144, 22)
        Me.dtpDateFrom.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(292, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(79, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnExport.Location = New System.Drawing.Point(208, 242)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(117, 32)
        Me.btnExport.TabIndex = 35
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'chbExportSelectAll
        '
        Me.chbExportSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbExportSelectAll.AutoSize = True
        Me.chbExportSelectAll.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbExportSelectAll.Location = New System.Drawing.Point(53, 256)
        Me.chbExportSelectAll.Name = "chbExportSelectAll"
        Me.chbExportSelectAll.Size = New System.Drawing.Size(82, 18)
        Me.chbExportSelectAll.TabIndex = 6
        Me.chbExportSelectAll.Text = "Select All"
        Me.chbExportSelectAll.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnExit.Location = New System.Drawing.Point(453, 365)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(117, 32)
        Me.btnExit.TabIndex = 29
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'lblPleasewait
        '
        Me.lblPleasewait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPleasewait.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblPleasewait.ForeColor = System.Drawing.Color.Red
        Me.lblPleasewait.Location = New System.Drawing.Point(228, 354)
        Me.lblPleasewait.Name = "lblPleasewait"
        Me.lblPleasewait.Size = New System.Drawing.Size(117, 20)
        Me.lblPleasewait.TabIndex = 33
        Me.lblPleasewait.Text = "Please wait"
        Me.lblPleasewait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWork
        '
        Me.lblWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWork.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWork.Location = New System.Drawing.Point(12, 377)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(435, 20)
        Me.lblWork.TabIndex = 34
        Me.lblWork.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInterface_MAC5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 411)
        Me.Controls.Add(Me.lblWork)
        Me.Controls.Add(Me.lblPleasewait)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInterface_MAC5"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.pnlTransfer.ResumeLayout(False)
        Me.pnlTransfer.PerformLayout()
        Me.pnlCreditNote.ResumeLayout(False)
        Me.pnlCreditNote.PerformLayout()
        Me.pnlSales.ResumeLayout(False)
        Me.pnlSales.PerformLayout()
        Me.pnlCustOneTime.ResumeLayout(False)
        Me.pnlCustOneTime.PerformLayout()
        Me.gbDate.ResumeLayout(False)
        Me.gbDate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents chbSalesCA As System.Windows.Forms.CheckBox
    Friend WithEvents chbCreditNote As System.Windows.Forms.CheckBox
    Friend WithEvents chbCustomerOneTime As System.Windows.Forms.CheckBox
    Friend WithEvents chbTransfer As System.Windows.Forms.CheckBox
    Friend WithEvents lblPleasewait As System.Windows.Forms.Label
    Friend WithEvents chbExportSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents gbDate As System.Windows.Forms.GroupBox
    Friend WithEvents chbAllDate As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pgbTransfer As System.Windows.Forms.ProgressBar
    Friend WithEvents pgbReturn As System.Windows.Forms.ProgressBar
    Friend WithEvents pgbSales As System.Windows.Forms.ProgressBar
    Friend WithEvents pgbCustOneTime As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlTransfer As System.Windows.Forms.Panel
    Friend WithEvents pnlCreditNote As System.Windows.Forms.Panel
    Friend WithEvents pnlSales As System.Windows.Forms.Panel
    Friend WithEvents pnlCustOneTime As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents chbSalesman As System.Windows.Forms.CheckBox
    Friend WithEvents pgbSalesman As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents chbVan As System.Windows.Forms.CheckBox
    Friend WithEvents pgbVan As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents chbArea As System.Windows.Forms.CheckBox
    Friend WithEvents pgbArea As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chbProduct As System.Windows.Forms.CheckBox
    Friend WithEvents pgbProduct As System.Windows.Forms.ProgressBar
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents chbImportSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents chbGoodsReceived As System.Windows.Forms.CheckBox
    Friend WithEvents pgbGoodsReceived As System.Windows.Forms.ProgressBar
End Class
