<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInterface_Express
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
        Me.chbImportSelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chbGoodsReceived = New System.Windows.Forms.CheckBox()
        Me.lblGoodsReceived = New System.Windows.Forms.Label()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chbCooperate = New System.Windows.Forms.CheckBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.chbExportSelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chbOrderBooking = New System.Windows.Forms.CheckBox()
        Me.lblStockAdjust = New System.Windows.Forms.Label()
        Me.chbSendCR = New System.Windows.Forms.CheckBox()
        Me.lblStockTransfer = New System.Windows.Forms.Label()
        Me.lblCollection = New System.Windows.Forms.Label()
        Me.chbSalesInvoice = New System.Windows.Forms.CheckBox()
        Me.chbCreditNote = New System.Windows.Forms.CheckBox()
        Me.lblOrderBooking = New System.Windows.Forms.Label()
        Me.lblCreditNote = New System.Windows.Forms.Label()
        Me.lblSalesInvoice = New System.Windows.Forms.Label()
        Me.chbCollection = New System.Windows.Forms.CheckBox()
        Me.chbStockTransfer = New System.Windows.Forms.CheckBox()
        Me.chbPO = New System.Windows.Forms.CheckBox()
        Me.chbProductMaster = New System.Windows.Forms.CheckBox()
        Me.chbSalesmanMaster = New System.Windows.Forms.CheckBox()
        Me.chbCustomerMaster = New System.Windows.Forms.CheckBox()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblSalesman = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.lblPO = New System.Windows.Forms.Label()
        Me.chbStockAdjust = New System.Windows.Forms.CheckBox()
        Me.chbStockAdjustWH = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chbAllDate = New System.Windows.Forms.CheckBox()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.pgbImport = New System.Windows.Forms.ProgressBar()
        Me.lblPleasewait = New System.Windows.Forms.Label()
        Me.lblWork = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.XpCaption1.Size = New System.Drawing.Size(594, 30)
        Me.XpCaption1.TabIndex = 21
        Me.XpCaption1.Text = "Interface data on Express <Text>"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(0, 36)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(594, 400)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 22
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chbImportSelectAll)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.btnImport)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(586, 371)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Import"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chbImportSelectAll
        '
        Me.chbImportSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbImportSelectAll.AutoSize = True
        Me.chbImportSelectAll.Location = New System.Drawing.Point(13, 343)
        Me.chbImportSelectAll.Name = "chbImportSelectAll"
        Me.chbImportSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chbImportSelectAll.TabIndex = 47
        Me.chbImportSelectAll.Text = "Select All"
        Me.chbImportSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(573, 100)
        Me.GroupBox3.TabIndex = 46
        Me.GroupBox3.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.59358!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.40642!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 199.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chbGoodsReceived, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblGoodsReceived, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(567, 80)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'chbGoodsReceived
        '
        Me.chbGoodsReceived.AutoSize = True
        Me.chbGoodsReceived.Location = New System.Drawing.Point(3, 3)
        Me.chbGoodsReceived.Name = "chbGoodsReceived"
        Me.chbGoodsReceived.Size = New System.Drawing.Size(103, 17)
        Me.chbGoodsReceived.TabIndex = 43
        Me.chbGoodsReceived.Text = "Goods Received"
        Me.chbGoodsReceived.UseVisualStyleBackColor = True
        '
        'lblGoodsReceived
        '
        Me.lblGoodsReceived.AutoSize = True
        Me.lblGoodsReceived.Location = New System.Drawing.Point(370, 0)
        Me.lblGoodsReceived.Name = "lblGoodsReceived"
        Me.lblGoodsReceived.Size = New System.Drawing.Size(45, 13)
        Me.lblGoodsReceived.TabIndex = 44
        Me.lblGoodsReceived.Text = "Success"
        Me.lblGoodsReceived.Visible = False
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnImport.Location = New System.Drawing.Point(243, 335)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(100, 30)
        Me.btnImport.TabIndex = 45
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chbCooperate)
        Me.TabPage2.Controls.Add(Me.btnExport)
        Me.TabPage2.Controls.Add(Me.chbExportSelectAll)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(586, 371)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Export"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chbCooperate
        '
        Me.chbCooperate.AutoSize = True
        Me.chbCooperate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chbCooperate.ForeColor = System.Drawing.Color.Red
        Me.chbCooperate.Location = New System.Drawing.Point(364, 343)
        Me.chbCooperate.Name = "chbCooperate"
        Me.chbCooperate.Size = New System.Drawing.Size(209, 17)
        Me.chbCooperate.TabIndex = 33
        Me.chbCooperate.Text = "Cooperate <export not update>"
        Me.chbCooperate.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnExport.Location = New System.Drawing.Point(243, 335)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(100, 30)
        Me.btnExport.TabIndex = 44
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'chbExportSelectAll
        '
        Me.chbExportSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbExportSelectAll.AutoSize = True
        Me.chbExportSelectAll.Location = New System.Drawing.Point(16, 343)
        Me.chbExportSelectAll.Name = "chbExportSelectAll"
        Me.chbExportSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chbExportSelectAll.TabIndex = 43
        Me.chbExportSelectAll.Text = "Select All"
        Me.chbExportSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(572, 263)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chbOrderBooking, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStockAdjust, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chbSendCR, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStockTransfer, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCollection, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chbSalesInvoice, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chbCreditNote, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOrderBooking, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCreditNote, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSalesInvoice, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chbCollection, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.chbStockTransfer, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chbPO, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chbProductMaster, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.chbSalesmanMaster, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.chbCustomerMaster, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblProduct, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSalesman, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCustomer, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPO, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chbStockAdjust, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chbStockAdjustWH, 1, 5)
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0001!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0001!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0001!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0001!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0001!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0001!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0001!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0001!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0001!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.999102!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(560, 247)
        Me.TableLayoutPanel1.TabIndex = 60
        '
        'chbOrderBooking
        '
        Me.chbOrderBooking.AutoSize = True
        Me.chbOrderBooking.Location = New System.Drawing.Point(3, 3)
        Me.chbOrderBooking.Name = "chbOrderBooking"
        Me.chbOrderBooking.Size = New System.Drawing.Size(94, 16)
        Me.chbOrderBooking.TabIndex = 42
        Me.chbOrderBooking.Text = "Order Booking"
        Me.chbOrderBooking.UseVisualStyleBackColor = True
        '
        'lblStockAdjust
        '
        Me.lblStockAdjust.AutoSize = True
        Me.lblStockAdjust.Location = New System.Drawing.Point(395, 110)
        Me.lblStockAdjust.Name = "lblStockAdjust"
        Me.lblStockAdjust.Size = New System.Drawing.Size(45, 13)
        Me.lblStockAdjust.TabIndex = 52
        Me.lblStockAdjust.Text = "Success"
        Me.lblStockAdjust.Visible = False
        '
        'chbSendCR
        '
        Me.chbSendCR.AutoSize = True
        Me.chbSendCR.ForeColor = System.Drawing.Color.Red
        Me.chbSendCR.Location = New System.Drawing.Point(171, 25)
        Me.chbSendCR.Name = "chbSendCR"
        Me.chbSendCR.Size = New System.Drawing.Size(111, 16)
        Me.chbSendCR.TabIndex = 59
        Me.chbSendCR.Text = "ส่งแบบขายเงินเชื่อ"
        Me.chbSendCR.UseVisualStyleBackColor = True
        '
        'lblStockTransfer
        '
        Me.lblStockTransfer.AutoSize = True
        Me.lblStockTransfer.Location = New System.Drawing.Point(395, 88)
        Me.lblStockTransfer.Name = "lblStockTransfer"
        Me.lblStockTransfer.Size = New System.Drawing.Size(45, 13)
        Me.lblStockTransfer.TabIndex = 50
        Me.lblStockTransfer.Text = "Success"
        Me.lblStockTransfer.Visible = False
        '
        'lblCollection
        '
        Me.lblCollection.AutoSize = True
        Me.lblCollection.Location = New System.Drawing.Point(395, 66)
        Me.lblCollection.Name = "lblCollection"
        Me.lblCollection.Size = New System.Drawing.Size(45, 13)
        Me.lblCollection.TabIndex = 48
        Me.lblCollection.Text = "Success"
        Me.lblCollection.Visible = False
        '
        'chbSalesInvoice
        '
        Me.chbSalesInvoice.AutoSize = True
        Me.chbSalesInvoice.Location = New System.Drawing.Point(3, 25)
        Me.chbSalesInvoice.Name = "chbSalesInvoice"
        Me.chbSalesInvoice.Size = New System.Drawing.Size(89, 16)
        Me.chbSalesInvoice.TabIndex = 32
        Me.chbSalesInvoice.Text = "Sales Invoice"
        Me.chbSalesInvoice.UseVisualStyleBackColor = True
        '
        'chbCreditNote
        '
        Me.chbCreditNote.AutoSize = True
        Me.chbCreditNote.Location = New System.Drawing.Point(3, 47)
        Me.chbCreditNote.Name = "chbCreditNote"
        Me.chbCreditNote.Size = New System.Drawing.Size(81, 16)
        Me.chbCreditNote.TabIndex = 33
        Me.chbCreditNote.Text = "Credit Note"
        Me.chbCreditNote.UseVisualStyleBackColor = True
        '
        'lblOrderBooking
        '
        Me.lblOrderBooking.AutoSize = True
        Me.lblOrderBooking.Location = New System.Drawing.Point(395, 0)
        Me.lblOrderBooking.Name = "lblOrderBooking"
        Me.lblOrderBooking.Size = New System.Drawing.Size(45, 13)
        Me.lblOrderBooking.TabIndex = 41
        Me.lblOrderBooking.Text = "Success"
        Me.lblOrderBooking.Visible = False
        '
        'lblCreditNote
        '
        Me.lblCreditNote.AutoSize = True
        Me.lblCreditNote.Location = New System.Drawing.Point(395, 44)
        Me.lblCreditNote.Name = "lblCreditNote"
        Me.lblCreditNote.Size = New System.Drawing.Size(45, 13)
        Me.lblCreditNote.TabIndex = 46
        Me.lblCreditNote.Text = "Success"
        Me.lblCreditNote.Visible = False
        '
        'lblSalesInvoice
        '
        Me.lblSalesInvoice.AutoSize = True
        Me.lblSalesInvoice.Location = New System.Drawing.Point(395, 22)
        Me.lblSalesInvoice.Name = "lblSalesInvoice"
        Me.lblSalesInvoice.Size = New System.Drawing.Size(45, 13)
        Me.lblSalesInvoice.TabIndex = 44
        Me.lblSalesInvoice.Text = "Success"
        Me.lblSalesInvoice.Visible = False
        '
        'chbCollection
        '
        Me.chbCollection.AutoSize = True
        Me.chbCollection.Location = New System.Drawing.Point(3, 69)
        Me.chbCollection.Name = "chbCollection"
        Me.chbCollection.Size = New System.Drawing.Size(72, 16)
        Me.chbCollection.TabIndex = 34
        Me.chbCollection.Text = "Collection"
        Me.chbCollection.UseVisualStyleBackColor = True
        '
        'chbStockTransfer
        '
        Me.chbStockTransfer.AutoSize = True
        Me.chbStockTransfer.Location = New System.Drawing.Point(3, 91)
        Me.chbStockTransfer.Name = "chbStockTransfer"
        Me.chbStockTransfer.Size = New System.Drawing.Size(96, 16)
        Me.chbStockTransfer.TabIndex = 35
        Me.chbStockTransfer.Text = "Stock Transfer"
        Me.chbStockTransfer.UseVisualStyleBackColor = True
        '
        'chbPO
        '
        Me.chbPO.AutoSize = True
        Me.chbPO.Location = New System.Drawing.Point(3, 135)
        Me.chbPO.Name = "chbPO"
        Me.chbPO.Size = New System.Drawing.Size(40, 16)
        Me.chbPO.TabIndex = 60
        Me.chbPO.Text = "PO"
        Me.chbPO.UseVisualStyleBackColor = True
        '
        'chbProductMaster
        '
        Me.chbProductMaster.AutoSize = True
        Me.chbProductMaster.Location = New System.Drawing.Point(3, 223)
        Me.chbProductMaster.Name = "chbProductMaster"
        Me.chbProductMaster.Size = New System.Drawing.Size(63, 17)
        Me.chbProductMaster.TabIndex = 38
        Me.chbProductMaster.Text = "Product"
        Me.chbProductMaster.UseVisualStyleBackColor = True
        '
        'chbSalesmanMaster
        '
        Me.chbSalesmanMaster.AutoSize = True
        Me.chbSalesmanMaster.Location = New System.Drawing.Point(3, 201)
        Me.chbSalesmanMaster.Name = "chbSalesmanMaster"
        Me.chbSalesmanMaster.Size = New System.Drawing.Size(71, 16)
        Me.chbSalesmanMaster.TabIndex = 37
        Me.chbSalesmanMaster.Text = "Salesman"
        Me.chbSalesmanMaster.UseVisualStyleBackColor = True
        '
        'chbCustomerMaster
        '
        Me.chbCustomerMaster.AutoSize = True
        Me.chbCustomerMaster.Location = New System.Drawing.Point(3, 179)
        Me.chbCustomerMaster.Name = "chbCustomerMaster"
        Me.chbCustomerMaster.Size = New System.Drawing.Size(72, 16)
        Me.chbCustomerMaster.TabIndex = 39
        Me.chbCustomerMaster.Text = "Customer"
        Me.chbCustomerMaster.UseVisualStyleBackColor = True
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Location = New System.Drawing.Point(395, 220)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(45, 13)
        Me.lblProduct.TabIndex = 56
        Me.lblProduct.Text = "Success"
        Me.lblProduct.Visible = False
        '
        'lblSalesman
        '
        Me.lblSalesman.AutoSize = True
        Me.lblSalesman.Location = New System.Drawing.Point(395, 198)
        Me.lblSalesman.Name = "lblSalesman"
        Me.lblSalesman.Size = New System.Drawing.Size(45, 13)
        Me.lblSalesman.TabIndex = 54
        Me.lblSalesman.Text = "Success"
        Me.lblSalesman.Visible = False
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(395, 176)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(45, 13)
        Me.lblCustomer.TabIndex = 58
        Me.lblCustomer.Text = "Success"
        Me.lblCustomer.Visible = False
        '
        'lblPO
        '
        Me.lblPO.AutoSize = True
        Me.lblPO.Location = New System.Drawing.Point(395, 132)
        Me.lblPO.Name = "lblPO"
        Me.lblPO.Size = New System.Drawing.Size(45, 13)
        Me.lblPO.TabIndex = 61
        Me.lblPO.Text = "Success"
        Me.lblPO.Visible = False
        '
        'chbStockAdjust
        '
        Me.chbStockAdjust.AutoSize = True
        Me.chbStockAdjust.Location = New System.Drawing.Point(3, 113)
        Me.chbStockAdjust.Name = "chbStockAdjust"
        Me.chbStockAdjust.Size = New System.Drawing.Size(86, 16)
        Me.chbStockAdjust.TabIndex = 36
        Me.chbStockAdjust.Text = "Stock Adjust"
        Me.chbStockAdjust.UseVisualStyleBackColor = True
        '
        'chbStockAdjustWH
        '
        Me.chbStockAdjustWH.AutoSize = True
        Me.chbStockAdjustWH.Location = New System.Drawing.Point(171, 113)
        Me.chbStockAdjustWH.Name = "chbStockAdjustWH"
        Me.chbStockAdjustWH.Size = New System.Drawing.Size(144, 16)
        Me.chbStockAdjustWH.TabIndex = 62
        Me.chbStockAdjustWH.Text = "Stock Adjust Warehouse"
        Me.chbStockAdjustWH.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chbAllDate)
        Me.GroupBox2.Controls.Add(Me.dtpDateTo)
        Me.GroupBox2.Controls.Add(Me.dtpDateFrom)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(572, 54)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        '
        'chbAllDate
        '
        Me.chbAllDate.AutoSize = True
        Me.chbAllDate.Checked = True
        Me.chbAllDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAllDate.Location = New System.Drawing.Point(9, 23)
        Me.chbAllDate.Name = "chbAllDate"
        Me.chbAllDate.Size = New System.Drawing.Size(63, 17)
        Me.chbAllDate.TabIndex = 42
        Me.chbAllDate.Text = "All Date"
        Me.chbAllDate.UseVisualStyleBackColor = True
        '
        'dtpDateTo
        '
        Me.dtpDateTo.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateTo.Enabled = False
        Me.dtpDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(349, 20)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(144, 21)
        Me.dtpDateTo.TabIndex = 32
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateFrom.Enabled = False
        Me.dtpDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(142, 20)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(144, 21)
        Me.dtpDateFrom.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(298, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(79, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(482, 479)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 30)
        Me.btnExit.TabIndex = 28
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'pgbImport
        '
        Me.pgbImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbImport.Location = New System.Drawing.Point(12, 479)
        Me.pgbImport.Name = "pgbImport"
        Me.pgbImport.Size = New System.Drawing.Size(464, 20)
        Me.pgbImport.TabIndex = 30
        '
        'lblPleasewait
        '
        Me.lblPleasewait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPleasewait.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblPleasewait.ForeColor = System.Drawing.Color.Red
        Me.lblPleasewait.Location = New System.Drawing.Point(276, 456)
        Me.lblPleasewait.Name = "lblPleasewait"
        Me.lblPleasewait.Size = New System.Drawing.Size(200, 20)
        Me.lblPleasewait.TabIndex = 31
        Me.lblPleasewait.Text = "Please wait"
        Me.lblPleasewait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWork
        '
        Me.lblWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWork.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWork.Location = New System.Drawing.Point(12, 456)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(258, 20)
        Me.lblWork.TabIndex = 32
        Me.lblWork.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInterface_Express
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblWork)
        Me.Controls.Add(Me.lblPleasewait)
        Me.Controls.Add(Me.pgbImport)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmInterface_Express"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Interface Express"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chbAllDate As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chbOrderBooking As System.Windows.Forms.CheckBox
    Friend WithEvents chbCustomerMaster As System.Windows.Forms.CheckBox
    Friend WithEvents chbProductMaster As System.Windows.Forms.CheckBox
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents chbSalesmanMaster As System.Windows.Forms.CheckBox
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents lblSalesman As System.Windows.Forms.Label
    Friend WithEvents lblStockAdjust As System.Windows.Forms.Label
    Friend WithEvents chbSendCR As System.Windows.Forms.CheckBox
    Friend WithEvents lblStockTransfer As System.Windows.Forms.Label
    Friend WithEvents lblCollection As System.Windows.Forms.Label
    Friend WithEvents chbSalesInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chbCreditNote As System.Windows.Forms.CheckBox
    Friend WithEvents lblOrderBooking As System.Windows.Forms.Label
    Friend WithEvents lblCreditNote As System.Windows.Forms.Label
    Friend WithEvents lblSalesInvoice As System.Windows.Forms.Label
    Friend WithEvents chbCollection As System.Windows.Forms.CheckBox
    Friend WithEvents chbStockTransfer As System.Windows.Forms.CheckBox
    Friend WithEvents chbStockAdjust As System.Windows.Forms.CheckBox
    Friend WithEvents chbExportSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents pgbImport As System.Windows.Forms.ProgressBar
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents lblPleasewait As System.Windows.Forms.Label
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chbGoodsReceived As System.Windows.Forms.CheckBox
    Friend WithEvents lblGoodsReceived As System.Windows.Forms.Label
    Friend WithEvents chbImportSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chbPO As System.Windows.Forms.CheckBox
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents chbStockAdjustWH As System.Windows.Forms.CheckBox
    Friend WithEvents chbCooperate As System.Windows.Forms.CheckBox
End Class
