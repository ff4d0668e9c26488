<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportText_Express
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.lblWork = New System.Windows.Forms.Label()
        Me.lblPleasewait = New System.Windows.Forms.Label()
        Me.pgbImport = New System.Windows.Forms.ProgressBar()
        Me.chbSalesInvoice = New System.Windows.Forms.CheckBox()
        Me.chbCreditNote = New System.Windows.Forms.CheckBox()
        Me.chbCollection = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chbOrderBooking = New System.Windows.Forms.CheckBox()
        Me.chbCustomerMaster = New System.Windows.Forms.CheckBox()
        Me.chbProductMaster = New System.Windows.Forms.CheckBox()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.chbSalesmanMaster = New System.Windows.Forms.CheckBox()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.lblSalesman = New System.Windows.Forms.Label()
        Me.lblStockAdjust = New System.Windows.Forms.Label()
        Me.chbSendCR = New System.Windows.Forms.CheckBox()
        Me.lblStockTransfer = New System.Windows.Forms.Label()
        Me.lblCollection = New System.Windows.Forms.Label()
        Me.lblOrderBooking = New System.Windows.Forms.Label()
        Me.lblCreditNote = New System.Windows.Forms.Label()
        Me.lblSalesInvoice = New System.Windows.Forms.Label()
        Me.chbStockTransfer = New System.Windows.Forms.CheckBox()
        Me.chbStockAdjust = New System.Windows.Forms.CheckBox()
        Me.GroupBoxTest = New System.Windows.Forms.GroupBox()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chbPriceList = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chbSelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chbAllDate = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxTest.SuspendLayout()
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
        Me.XpCaption1.Size = New System.Drawing.Size(494, 30)
        Me.XpCaption1.TabIndex = 20
        Me.XpCaption1.Text = "Export transaction data to Express <Text>"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(108, 452)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 30)
        Me.btnCancel.TabIndex = 28
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(402, 452)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 30)
        Me.btnExit.TabIndex = 27
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnExport.Location = New System.Drawing.Point(12, 452)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 30)
        Me.btnExport.TabIndex = 26
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'lblWork
        '
        Me.lblWork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWork.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWork.Location = New System.Drawing.Point(12, 429)
        Me.lblWork.Name = "lblWork"
        Me.lblWork.Size = New System.Drawing.Size(470, 20)
        Me.lblWork.TabIndex = 31
        Me.lblWork.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPleasewait
        '
        Me.lblPleasewait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPleasewait.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblPleasewait.ForeColor = System.Drawing.Color.Red
        Me.lblPleasewait.Location = New System.Drawing.Point(12, 380)
        Me.lblPleasewait.Name = "lblPleasewait"
        Me.lblPleasewait.Size = New System.Drawing.Size(470, 20)
        Me.lblPleasewait.TabIndex = 30
        Me.lblPleasewait.Text = "Please wait"
        Me.lblPleasewait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pgbImport
        '
        Me.pgbImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbImport.Location = New System.Drawing.Point(12, 403)
        Me.pgbImport.Name = "pgbImport"
        Me.pgbImport.Size = New System.Drawing.Size(470, 23)
        Me.pgbImport.TabIndex = 29
        '
        'chbSalesInvoice
        '
        Me.chbSalesInvoice.AutoSize = True
        Me.chbSalesInvoice.Location = New System.Drawing.Point(3, 26)
        Me.chbSalesInvoice.Name = "chbSalesInvoice"
        Me.chbSalesInvoice.Size = New System.Drawing.Size(89, 17)
        Me.chbSalesInvoice.TabIndex = 32
        Me.chbSalesInvoice.Text = "Sales Invoice"
        Me.chbSalesInvoice.UseVisualStyleBackColor = True
        '
        'chbCreditNote
        '
        Me.chbCreditNote.AutoSize = True
        Me.chbCreditNote.Location = New System.Drawing.Point(3, 49)
        Me.chbCreditNote.Name = "chbCreditNote"
        Me.chbCreditNote.Size = New System.Drawing.Size(81, 17)
        Me.chbCreditNote.TabIndex = 33
        Me.chbCreditNote.Text = "Credit Note"
        Me.chbCreditNote.UseVisualStyleBackColor = True
        '
        'chbCollection
        '
        Me.chbCollection.AutoSize = True
        Me.chbCollection.Location = New System.Drawing.Point(3, 72)
        Me.chbCollection.Name = "chbCollection"
        Me.chbCollection.Size = New System.Drawing.Size(72, 17)
        Me.chbCollection.TabIndex = 34
        Me.chbCollection.Text = "Collection"
        Me.chbCollection.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(470, 250)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.chbOrderBooking, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chbCustomerMaster, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.chbProductMaster, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblProduct, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.chbSalesmanMaster, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCustomer, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSalesman, 2, 8)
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
        Me.TableLayoutPanel1.Controls.Add(Me.chbStockAdjust, 0, 5)
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(458, 234)
        Me.TableLayoutPanel1.TabIndex = 60
        '
        'chbOrderBooking
        '
        Me.chbOrderBooking.AutoSize = True
        Me.chbOrderBooking.Location = New System.Drawing.Point(3, 3)
        Me.chbOrderBooking.Name = "chbOrderBooking"
        Me.chbOrderBooking.Size = New System.Drawing.Size(94, 17)
        Me.chbOrderBooking.TabIndex = 42
        Me.chbOrderBooking.Text = "Order Booking"
        Me.chbOrderBooking.UseVisualStyleBackColor = True
        '
        'chbCustomerMaster
        '
        Me.chbCustomerMaster.AutoSize = True
        Me.chbCustomerMaster.Location = New System.Drawing.Point(3, 164)
        Me.chbCustomerMaster.Name = "chbCustomerMaster"
        Me.chbCustomerMaster.Size = New System.Drawing.Size(72, 17)
        Me.chbCustomerMaster.TabIndex = 39
        Me.chbCustomerMaster.Text = "Customer"
        Me.chbCustomerMaster.UseVisualStyleBackColor = True
        '
        'chbProductMaster
        '
        Me.chbProductMaster.AutoSize = True
        Me.chbProductMaster.Location = New System.Drawing.Point(3, 210)
        Me.chbProductMaster.Name = "chbProductMaster"
        Me.chbProductMaster.Size = New System.Drawing.Size(63, 17)
        Me.chbProductMaster.TabIndex = 38
        Me.chbProductMaster.Text = "Product"
        Me.chbProductMaster.UseVisualStyleBackColor = True
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Location = New System.Drawing.Point(307, 207)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(45, 13)
        Me.lblProduct.TabIndex = 56
        Me.lblProduct.Text = "Success"
        Me.lblProduct.Visible = False
        '
        'chbSalesmanMaster
        '
        Me.chbSalesmanMaster.AutoSize = True
        Me.chbSalesmanMaster.Location = New System.Drawing.Point(3, 187)
        Me.chbSalesmanMaster.Name = "chbSalesmanMaster"
        Me.chbSalesmanMaster.Size = New System.Drawing.Size(71, 17)
        Me.chbSalesmanMaster.TabIndex = 37
        Me.chbSalesmanMaster.Text = "Salesman"
        Me.chbSalesmanMaster.UseVisualStyleBackColor = True
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(307, 161)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(45, 13)
        Me.lblCustomer.TabIndex = 58
        Me.lblCustomer.Text = "Success"
        Me.lblCustomer.Visible = False
        '
        'lblSalesman
        '
        Me.lblSalesman.AutoSize = True
        Me.lblSalesman.Location = New System.Drawing.Point(307, 184)
        Me.lblSalesman.Name = "lblSalesman"
        Me.lblSalesman.Size = New System.Drawing.Size(45, 13)
        Me.lblSalesman.TabIndex = 54
        Me.lblSalesman.Text = "Success"
        Me.lblSalesman.Visible = False
        '
        'lblStockAdjust
        '
        Me.lblStockAdjust.AutoSize = True
        Me.lblStockAdjust.Location = New System.Drawing.Point(307, 115)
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
        Me.chbSendCR.Location = New System.Drawing.Point(155, 26)
        Me.chbSendCR.Name = "chbSendCR"
        Me.chbSendCR.Size = New System.Drawing.Size(111, 17)
        Me.chbSendCR.TabIndex = 59
        Me.chbSendCR.Text = "ส่งแบบขายเงินเชื่อ"
        Me.chbSendCR.UseVisualStyleBackColor = True
        '
        'lblStockTransfer
        '
        Me.lblStockTransfer.AutoSize = True
        Me.lblStockTransfer.Location = New System.Drawing.Point(307, 92)
        Me.lblStockTransfer.Name = "lblStockTransfer"
        Me.lblStockTransfer.Size = New System.Drawing.Size(45, 13)
        Me.lblStockTransfer.TabIndex = 50
        Me.lblStockTransfer.Text = "Success"
        Me.lblStockTransfer.Visible = False
        '
        'lblCollection
        '
        Me.lblCollection.AutoSize = True
        Me.lblCollection.Location = New System.Drawing.Point(307, 69)
        Me.lblCollection.Name = "lblCollection"
        Me.lblCollection.Size = New System.Drawing.Size(45, 13)
        Me.lblCollection.TabIndex = 48
        Me.lblCollection.Text = "Success"
        Me.lblCollection.Visible = False
        '
        'lblOrderBooking
        '
        Me.lblOrderBooking.AutoSize = True
        Me.lblOrderBooking.Location = New System.Drawing.Point(307, 0)
        Me.lblOrderBooking.Name = "lblOrderBooking"
        Me.lblOrderBooking.Size = New System.Drawing.Size(45, 13)
        Me.lblOrderBooking.TabIndex = 41
        Me.lblOrderBooking.Text = "Success"
        Me.lblOrderBooking.Visible = False
        '
        'lblCreditNote
        '
        Me.lblCreditNote.AutoSize = True
        Me.lblCreditNote.Location = New System.Drawing.Point(307, 46)
        Me.lblCreditNote.Name = "lblCreditNote"
        Me.lblCreditNote.Size = New System.Drawing.Size(45, 13)
        Me.lblCreditNote.TabIndex = 46
        Me.lblCreditNote.Text = "Success"
        Me.lblCreditNote.Visible = False
        '
        'lblSalesInvoice
        '
        Me.lblSalesInvoice.AutoSize = True
        Me.lblSalesInvoice.Location = New System.Drawing.Point(307, 23)
        Me.lblSalesInvoice.Name = "lblSalesInvoice"
        Me.lblSalesInvoice.Size = New System.Drawing.Size(45, 13)
        Me.lblSalesInvoice.TabIndex = 44
        Me.lblSalesInvoice.Text = "Success"
        Me.lblSalesInvoice.Visible = False
        '
        'chbStockTransfer
        '
        Me.chbStockTransfer.AutoSize = True
        Me.chbStockTransfer.Location = New System.Drawing.Point(3, 95)
        Me.chbStockTransfer.Name = "chbStockTransfer"
        Me.chbStockTransfer.Size = New System.Drawing.Size(96, 17)
        Me.chbStockTransfer.TabIndex = 35
        Me.chbStockTransfer.Text = "Stock Transfer"
        Me.chbStockTransfer.UseVisualStyleBackColor = True
        '
        'chbStockAdjust
        '
        Me.chbStockAdjust.AutoSize = True
        Me.chbStockAdjust.Location = New System.Drawing.Point(3, 118)
        Me.chbStockAdjust.Name = "chbStockAdjust"
        Me.chbStockAdjust.Size = New System.Drawing.Size(86, 17)
        Me.chbStockAdjust.TabIndex = 36
        Me.chbStockAdjust.Text = "Stock Adjust"
        Me.chbStockAdjust.UseVisualStyleBackColor = True
        '
        'GroupBoxTest
        '
        Me.GroupBoxTest.Controls.Add(Me.lblPriceList)
        Me.GroupBoxTest.Controls.Add(Me.Label3)
        Me.GroupBoxTest.Controls.Add(Me.chbPriceList)
        Me.GroupBoxTest.Controls.Add(Me.Label16)
        Me.GroupBoxTest.Enabled = False
        Me.GroupBoxTest.Location = New System.Drawing.Point(402, 352)
        Me.GroupBoxTest.Name = "GroupBoxTest"
        Me.GroupBoxTest.Size = New System.Drawing.Size(470, 80)
        Me.GroupBoxTest.TabIndex = 38
        Me.GroupBoxTest.TabStop = False
        Me.GroupBoxTest.Text = "GroupBoxTest"
        Me.GroupBoxTest.Visible = False
        '
        'lblPriceList
        '
        Me.lblPriceList.AutoSize = True
        Me.lblPriceList.Location = New System.Drawing.Point(229, 44)
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.Size = New System.Drawing.Size(45, 13)
        Me.lblPriceList.TabIndex = 61
        Me.lblPriceList.Text = "Success"
        Me.lblPriceList.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(319, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Error..."
        Me.Label3.Visible = False
        '
        'chbPriceList
        '
        Me.chbPriceList.AutoSize = True
        Me.chbPriceList.Location = New System.Drawing.Point(30, 43)
        Me.chbPriceList.Name = "chbPriceList"
        Me.chbPriceList.Size = New System.Drawing.Size(68, 17)
        Me.chbPriceList.TabIndex = 59
        Me.chbPriceList.Text = "Price List"
        Me.chbPriceList.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(320, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(43, 13)
        Me.Label16.TabIndex = 55
        Me.Label16.Text = "Error..."
        Me.Label16.Visible = False
        '
        'chbSelectAll
        '
        Me.chbSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chbSelectAll.AutoSize = True
        Me.chbSelectAll.Location = New System.Drawing.Point(18, 362)
        Me.chbSelectAll.Name = "chbSelectAll"
        Me.chbSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chbSelectAll.TabIndex = 39
        Me.chbSelectAll.Text = "Select All"
        Me.chbSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpDateTo)
        Me.GroupBox2.Controls.Add(Me.dtpDateFrom)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(470, 54)
        Me.GroupBox2.TabIndex = 40
        Me.GroupBox2.TabStop = False
        '
        'dtpDateTo
        '
        Me.dtpDateTo.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateTo.Enabled = False
        Me.dtpDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(283, 20)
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
        Me.dtpDateFrom.Location = New System.Drawing.Point(76, 20)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(144, 21)
        Me.dtpDateFrom.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(232, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "From :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chbAllDate
        '
        Me.chbAllDate.AutoSize = True
        Me.chbAllDate.Checked = True
        Me.chbAllDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chbAllDate.Location = New System.Drawing.Point(21, 36)
        Me.chbAllDate.Name = "chbAllDate"
        Me.chbAllDate.Size = New System.Drawing.Size(63, 17)
        Me.chbAllDate.TabIndex = 41
        Me.chbAllDate.Text = "All Date"
        Me.chbAllDate.UseVisualStyleBackColor = True
        '
        'frmExportText_Express
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.chbAllDate)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.chbSelectAll)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxTest)
        Me.Controls.Add(Me.lblWork)
        Me.Controls.Add(Me.lblPleasewait)
        Me.Controls.Add(Me.pgbImport)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportText_Express"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBoxTest.ResumeLayout(False)
        Me.GroupBoxTest.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents lblWork As System.Windows.Forms.Label
    Friend WithEvents lblPleasewait As System.Windows.Forms.Label
    Friend WithEvents pgbImport As System.Windows.Forms.ProgressBar
    Friend WithEvents chbSalesInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chbCreditNote As System.Windows.Forms.CheckBox
    Friend WithEvents chbCollection As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chbCustomerMaster As System.Windows.Forms.CheckBox
    Friend WithEvents chbProductMaster As System.Windows.Forms.CheckBox
    Friend WithEvents chbSalesmanMaster As System.Windows.Forms.CheckBox
    Friend WithEvents lblOrderBooking As System.Windows.Forms.Label
    Friend WithEvents chbOrderBooking As System.Windows.Forms.CheckBox
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblSalesman As System.Windows.Forms.Label
    Friend WithEvents lblCollection As System.Windows.Forms.Label
    Friend WithEvents lblCreditNote As System.Windows.Forms.Label
    Friend WithEvents lblSalesInvoice As System.Windows.Forms.Label
    Friend WithEvents lblPriceList As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chbPriceList As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxTest As System.Windows.Forms.GroupBox
    Friend WithEvents chbSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chbSendCR As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStockAdjust As System.Windows.Forms.Label
    Friend WithEvents lblStockTransfer As System.Windows.Forms.Label
    Friend WithEvents chbStockTransfer As System.Windows.Forms.CheckBox
    Friend WithEvents chbStockAdjust As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chbAllDate As System.Windows.Forms.CheckBox
End Class
