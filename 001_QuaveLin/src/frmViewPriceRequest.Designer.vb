<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewPriceRequest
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.XpGradientPanel1 = New SteepValley.Windows.Forms.XPGradientPanel
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdoDocument = New System.Windows.Forms.RadioButton
        Me.rdoLastModified = New System.Windows.Forms.RadioButton
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbVanDesc = New System.Windows.Forms.Label
        Me.lbVanNo = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkAllSales = New System.Windows.Forms.CheckBox
        Me.lbSalesName = New System.Windows.Forms.Label
        Me.btnSalesLookup = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabTransaction = New System.Windows.Forms.TabControl
        Me.SalesTab = New System.Windows.Forms.TabPage
        Me.pnlTransacDetail = New System.Windows.Forms.Panel
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.OrderDetailCouponGrid = New System.Windows.Forms.DataGridView
        Me.Trans_Seq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrderDetailGrid = New System.Windows.Forms.DataGridView
        Me.ColDocNo1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColIsFree = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColItemDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColQtyDisplay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColUnitName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDiscount1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colBillDisc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colVatRate_VS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVatAmountDetail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColNetAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.OrderHeaderGrid = New System.Windows.Forms.DataGridView
        Me.ColSalesNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDocDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDocDateDisplay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColShipDateDisplay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPriceListNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCustNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCustName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColOneTime = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ColTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDisc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalCoupon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAfterDisc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColVatTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColNetTotal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDocStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Latitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Longtitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SatelliteTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.last_modified = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OBTab = New System.Windows.Forms.TabPage
        Me.pnlOrderDetail = New System.Windows.Forms.Panel
        Me.OBDetailCouponGrid = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn78 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn82 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn98 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn109 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn110 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn111 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.OBDetailGrid = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colVatRate_OB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colVat_OB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Splitter10 = New System.Windows.Forms.Splitter
        Me.OBHeaderGrid = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColOrderNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColOrderDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColOBPriceListNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrderOneTime = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColOrderStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrderLatitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrderLongtitude = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OrderSatelliteTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabTransaction.SuspendLayout()
        Me.SalesTab.SuspendLayout()
        Me.pnlTransacDetail.SuspendLayout()
        CType(Me.OrderDetailCouponGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrderDetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrderHeaderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OBTab.SuspendLayout()
        Me.pnlOrderDetail.SuspendLayout()
        CType(Me.OBDetailCouponGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OBDetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OBHeaderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(794, 30)
        Me.XpCaption1.TabIndex = 1
        Me.XpCaption1.Text = "View Price Request"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 547)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 24)
        Me.Panel1.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(9, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(319, 14)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Status (N=No Print, P=Printed, C=Canceled, F=Finished)"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(450, 2)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(342, 20)
        Me.ProgressBar1.TabIndex = 3
        Me.ProgressBar1.Visible = False
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpGradientPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpGradientPanel1.Controls.Add(Me.txtSalesNo)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.lbVanDesc)
        Me.XpGradientPanel1.Controls.Add(Me.lbVanNo)
        Me.XpGradientPanel1.Controls.Add(Me.Label8)
        Me.XpGradientPanel1.Controls.Add(Me.chkAllSales)
        Me.XpGradientPanel1.Controls.Add(Me.lbSalesName)
        Me.XpGradientPanel1.Controls.Add(Me.btnSalesLookup)
        Me.XpGradientPanel1.Controls.Add(Me.Label6)
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.AliceBlue
        Me.XpGradientPanel1.Gradient = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.XpGradientPanel1.Location = New System.Drawing.Point(7, 34)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(777, 110)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.CornflowerBlue
        Me.XpGradientPanel1.TabIndex = 6
        '
        'txtSalesNo
        '
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalesNo.Location = New System.Drawing.Point(90, 20)
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(70, 21)
        Me.txtSalesNo.TabIndex = 1
        Me.txtSalesNo.Text = "txtSalesNo"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.rdoDocument)
        Me.GroupBox2.Controls.Add(Me.rdoLastModified)
        Me.GroupBox2.Controls.Add(Me.dtpDateTo)
        Me.GroupBox2.Controls.Add(Me.dtpDateFrom)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(542, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(230, 99)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Option Date By"
        '
        'rdoDocument
        '
        Me.rdoDocument.AutoSize = True
        Me.rdoDocument.BackColor = System.Drawing.Color.Transparent
        Me.rdoDocument.Checked = True
        Me.rdoDocument.Location = New System.Drawing.Point(20, 20)
        Me.rdoDocument.Name = "rdoDocument"
        Me.rdoDocument.Size = New System.Drawing.Size(83, 17)
        Me.rdoDocument.TabIndex = 12
        Me.rdoDocument.TabStop = True
        Me.rdoDocument.Text = "Document"
        Me.rdoDocument.UseVisualStyleBackColor = False
        '
        'rdoLastModified
        '
        Me.rdoLastModified.AutoSize = True
        Me.rdoLastModified.BackColor = System.Drawing.Color.Transparent
        Me.rdoLastModified.Location = New System.Drawing.Point(120, 19)
        Me.rdoLastModified.Name = "rdoLastModified"
        Me.rdoLastModified.Size = New System.Drawing.Size(100, 17)
        Me.rdoLastModified.TabIndex = 13
        Me.rdoLastModified.Text = "Last Modified"
        Me.rdoLastModified.UseVisualStyleBackColor = False
        '
        'dtpDateTo
        '
        Me.dtpDateTo.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(69, 67)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(144, 21)
        Me.dtpDateTo.TabIndex = 28
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.CustomFormat = "dd MMMM yyyy"
        Me.dtpDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(69, 40)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(144, 21)
        Me.dtpDateFrom.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "To :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 16)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "From :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbVanDesc
        '
        Me.lbVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVanDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanDesc.Location = New System.Drawing.Point(189, 44)
        Me.lbVanDesc.Name = "lbVanDesc"
        Me.lbVanDesc.Size = New System.Drawing.Size(250, 20)
        Me.lbVanDesc.TabIndex = 9
        Me.lbVanDesc.Text = "lbVanDesc"
        Me.lbVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbVanNo
        '
        Me.lbVanNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbVanNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbVanNo.Location = New System.Drawing.Point(90, 44)
        Me.lbVanNo.Name = "lbVanNo"
        Me.lbVanNo.Size = New System.Drawing.Size(93, 20)
        Me.lbVanNo.TabIndex = 8
        Me.lbVanNo.Text = "lbVanNo"
        Me.lbVanNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(7, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Van :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAllSales
        '
        Me.chkAllSales.AutoSize = True
        Me.chkAllSales.BackColor = System.Drawing.Color.Transparent
        Me.chkAllSales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAllSales.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkAllSales.Location = New System.Drawing.Point(445, 22)
        Me.chkAllSales.Name = "chkAllSales"
        Me.chkAllSales.Size = New System.Drawing.Size(82, 17)
        Me.chkAllSales.TabIndex = 10
        Me.chkAllSales.Text = "All Salesman"
        Me.chkAllSales.UseVisualStyleBackColor = False
        '
        'lbSalesName
        '
        Me.lbSalesName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSalesName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lbSalesName.Location = New System.Drawing.Point(189, 20)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(250, 20)
        Me.lbSalesName.TabIndex = 3
        Me.lbSalesName.Text = "lbSalesName"
        Me.lbSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSalesLookup
        '
        Me.btnSalesLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSalesLookup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSalesLookup.Image = My.Resources.Resources.Computer_System_48_16x16
        Me.btnSalesLookup.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSalesLookup.Location = New System.Drawing.Point(162, 19)
        Me.btnSalesLookup.Name = "btnSalesLookup"
        Me.btnSalesLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnSalesLookup.TabIndex = 2
        Me.btnSalesLookup.TabStop = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(4, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Salesman :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabTransaction
        '
        Me.TabTransaction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabTransaction.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabTransaction.Controls.Add(Me.SalesTab)
        Me.TabTransaction.Controls.Add(Me.OBTab)
        Me.TabTransaction.Location = New System.Drawing.Point(7, 150)
        Me.TabTransaction.Multiline = True
        Me.TabTransaction.Name = "TabTransaction"
        Me.TabTransaction.SelectedIndex = 0
        Me.TabTransaction.Size = New System.Drawing.Size(781, 393)
        Me.TabTransaction.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabTransaction.TabIndex = 5
        '
        'SalesTab
        '
        Me.SalesTab.BackColor = System.Drawing.Color.Transparent
        Me.SalesTab.Controls.Add(Me.pnlTransacDetail)
        Me.SalesTab.Controls.Add(Me.Splitter1)
        Me.SalesTab.Controls.Add(Me.OrderHeaderGrid)
        Me.SalesTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.SalesTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SalesTab.Location = New System.Drawing.Point(4, 25)
        Me.SalesTab.Name = "SalesTab"
        Me.SalesTab.Size = New System.Drawing.Size(773, 364)
        Me.SalesTab.TabIndex = 0
        Me.SalesTab.Text = "Sales Transaction"
        Me.SalesTab.UseVisualStyleBackColor = True
        '
        'pnlTransacDetail
        '
        Me.pnlTransacDetail.Controls.Add(Me.OrderDetailCouponGrid)
        Me.pnlTransacDetail.Controls.Add(Me.Splitter2)
        Me.pnlTransacDetail.Controls.Add(Me.OrderDetailGrid)
        Me.pnlTransacDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTransacDetail.Location = New System.Drawing.Point(0, 141)
        Me.pnlTransacDetail.Name = "pnlTransacDetail"
        Me.pnlTransacDetail.Size = New System.Drawing.Size(773, 223)
        Me.pnlTransacDetail.TabIndex = 3
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 146)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(773, 3)
        Me.Splitter2.TabIndex = 8
        Me.Splitter2.TabStop = False
        '
        'OrderDetailCouponGrid
        '
        Me.OrderDetailCouponGrid.AllowUserToAddRows = False
        Me.OrderDetailCouponGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderDetailCouponGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.OrderDetailCouponGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OrderDetailCouponGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Trans_Seq, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OrderDetailCouponGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.OrderDetailCouponGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OrderDetailCouponGrid.Location = New System.Drawing.Point(0, 146)
        Me.OrderDetailCouponGrid.MultiSelect = False
        Me.OrderDetailCouponGrid.Name = "OrderDetailCouponGrid"
        Me.OrderDetailCouponGrid.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderDetailCouponGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.OrderDetailCouponGrid.RowHeadersVisible = False
        Me.OrderDetailCouponGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OrderDetailCouponGrid.Size = New System.Drawing.Size(773, 77)
        Me.OrderDetailCouponGrid.TabIndex = 7
        '
        'Trans_Seq
        '
        Me.Trans_Seq.DataPropertyName = "Seq"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Trans_Seq.DefaultCellStyle = DataGridViewCellStyle4
        Me.Trans_Seq.HeaderText = "#"
        Me.Trans_Seq.Name = "Trans_Seq"
        Me.Trans_Seq.ReadOnly = True
        Me.Trans_Seq.Width = 40
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "CouponCode"
        Me.Column3.HeaderText = "Coupon Code"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.DataPropertyName = "CouponDesc"
        Me.Column4.HeaderText = "Coupon Description"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 150
        '
        'Column5
        '
        Me.Column5.DataPropertyName = "CouponQty"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.NullValue = "0"
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column5.HeaderText = "Quantity"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 70
        '
        'Column6
        '
        Me.Column6.DataPropertyName = "Value"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = "0"
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column6.HeaderText = "Value"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 70
        '
        'Column7
        '
        Me.Column7.DataPropertyName = "Amount"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = "0"
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column7.HeaderText = "Amount"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        '
        'OrderDetailGrid
        '
        Me.OrderDetailGrid.AllowUserToAddRows = False
        Me.OrderDetailGrid.AllowUserToDeleteRows = False
        Me.OrderDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.OrderDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OrderDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColDocNo1, Me.ColSeq, Me.ColIsFree, Me.ColItemCode, Me.ColItemDesc, Me.ColQty, Me.ColQtyDisplay, Me.ColUnitCode, Me.ColUnitName, Me.ColPrice, Me.ColAmount, Me.ColDiscount1, Me.colBillDisc, Me.colVatRate_VS, Me.ColVatAmountDetail, Me.ColNetAmount})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OrderDetailGrid.DefaultCellStyle = DataGridViewCellStyle9
        Me.OrderDetailGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.OrderDetailGrid.Location = New System.Drawing.Point(0, 0)
        Me.OrderDetailGrid.MultiSelect = False
        Me.OrderDetailGrid.Name = "OrderDetailGrid"
        Me.OrderDetailGrid.ReadOnly = True
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderDetailGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.OrderDetailGrid.RowHeadersVisible = False
        Me.OrderDetailGrid.RowTemplate.Height = 20
        Me.OrderDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OrderDetailGrid.Size = New System.Drawing.Size(773, 146)
        Me.OrderDetailGrid.TabIndex = 6
        '
        'ColDocNo1
        '
        Me.ColDocNo1.DataPropertyName = "DocNo"
        DataGridViewCellStyle11.Format = "N2"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.ColDocNo1.DefaultCellStyle = DataGridViewCellStyle11
        Me.ColDocNo1.HeaderText = "DocNo"
        Me.ColDocNo1.Name = "ColDocNo1"
        Me.ColDocNo1.ReadOnly = True
        Me.ColDocNo1.Visible = False
        '
        'ColSeq
        '
        Me.ColSeq.DataPropertyName = "Seq"
        Me.ColSeq.HeaderText = "#"
        Me.ColSeq.Name = "ColSeq"
        Me.ColSeq.ReadOnly = True
        Me.ColSeq.Width = 40
        '
        'ColIsFree
        '
        Me.ColIsFree.DataPropertyName = "IsFree"
        Me.ColIsFree.HeaderText = "Free"
        Me.ColIsFree.Name = "ColIsFree"
        Me.ColIsFree.ReadOnly = True
        Me.ColIsFree.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColIsFree.Width = 40
        '
        'ColItemCode
        '
        Me.ColItemCode.DataPropertyName = "ItemCode"
        Me.ColItemCode.HeaderText = "Item Code"
        Me.ColItemCode.Name = "ColItemCode"
        Me.ColItemCode.ReadOnly = True
        '
        'ColItemDesc
        '
        Me.ColItemDesc.DataPropertyName = "ItemDesc"
        Me.ColItemDesc.HeaderText = "Item Name"
        Me.ColItemDesc.Name = "ColItemDesc"
        Me.ColItemDesc.ReadOnly = True
        Me.ColItemDesc.Width = 180
        '
        'ColQty
        '
        Me.ColQty.DataPropertyName = "Qty"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColQty.DefaultCellStyle = DataGridViewCellStyle12
        Me.ColQty.HeaderText = "Qty"
        Me.ColQty.Name = "ColQty"
        Me.ColQty.ReadOnly = True
        Me.ColQty.Visible = False
        '
        'ColQtyDisplay
        '
        Me.ColQtyDisplay.DataPropertyName = "QtyDisplay"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "0"
        Me.ColQtyDisplay.DefaultCellStyle = DataGridViewCellStyle13
        Me.ColQtyDisplay.HeaderText = "Quantity"
        Me.ColQtyDisplay.Name = "ColQtyDisplay"
        Me.ColQtyDisplay.ReadOnly = True
        Me.ColQtyDisplay.Width = 60
        '
        'ColUnitCode
        '
        Me.ColUnitCode.DataPropertyName = "UnitCode"
        Me.ColUnitCode.HeaderText = "UnitCode"
        Me.ColUnitCode.Name = "ColUnitCode"
        Me.ColUnitCode.ReadOnly = True
        Me.ColUnitCode.Visible = False
        '
        'ColUnitName
        '
        Me.ColUnitName.DataPropertyName = "UnitName"
        Me.ColUnitName.HeaderText = "Unit Name"
        Me.ColUnitName.Name = "ColUnitName"
        Me.ColUnitName.ReadOnly = True
        '
        'ColPrice
        '
        Me.ColPrice.DataPropertyName = "Price"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "###,##0.00"
        Me.ColPrice.DefaultCellStyle = DataGridViewCellStyle14
        Me.ColPrice.HeaderText = "Price"
        Me.ColPrice.Name = "ColPrice"
        Me.ColPrice.ReadOnly = True
        Me.ColPrice.Width = 60
        '
        'ColAmount
        '
        Me.ColAmount.DataPropertyName = "Amount"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "###,##0.00"
        Me.ColAmount.DefaultCellStyle = DataGridViewCellStyle15
        Me.ColAmount.HeaderText = "Amount"
        Me.ColAmount.Name = "ColAmount"
        Me.ColAmount.ReadOnly = True
        Me.ColAmount.Width = 80
        '
        'ColDiscount1
        '
        Me.ColDiscount1.DataPropertyName = "Discount"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "###,##0.00"
        Me.ColDiscount1.DefaultCellStyle = DataGridViewCellStyle16
        Me.ColDiscount1.HeaderText = "Discount"
        Me.ColDiscount1.Name = "ColDiscount1"
        Me.ColDiscount1.ReadOnly = True
        Me.ColDiscount1.Width = 60
        '
        'colBillDisc
        '
        Me.colBillDisc.DataPropertyName = "myBillDisc"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N2"
        Me.colBillDisc.DefaultCellStyle = DataGridViewCellStyle17
        Me.colBillDisc.HeaderText = "Bill Discount"
        Me.colBillDisc.Name = "colBillDisc"
        Me.colBillDisc.ReadOnly = True
        '
        'colVatRate_VS
        '
        Me.colVatRate_VS.DataPropertyName = "Cost"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "###,##0.00"
        Me.colVatRate_VS.DefaultCellStyle = DataGridViewCellStyle18
        Me.colVatRate_VS.HeaderText = "VAT Rate"
        Me.colVatRate_VS.Name = "colVatRate_VS"
        Me.colVatRate_VS.ReadOnly = True
        Me.colVatRate_VS.Visible = False
        '
        'ColVatAmountDetail
        '
        Me.ColVatAmountDetail.DataPropertyName = "VatAmount"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "###,##0.00"
        DataGridViewCellStyle19.NullValue = Nothing
        Me.ColVatAmountDetail.DefaultCellStyle = DataGridViewCellStyle19
        Me.ColVatAmountDetail.HeaderText = "VAT"
        Me.ColVatAmountDetail.Name = "ColVatAmountDetail"
        Me.ColVatAmountDetail.ReadOnly = True
        Me.ColVatAmountDetail.Width = 80
        '
        'ColNetAmount
        '
        Me.ColNetAmount.DataPropertyName = "myNetAmount"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "###,##0.00"
        Me.ColNetAmount.DefaultCellStyle = DataGridViewCellStyle20
        Me.ColNetAmount.HeaderText = "Net Amount"
        Me.ColNetAmount.Name = "ColNetAmount"
        Me.ColNetAmount.ReadOnly = True
        Me.ColNetAmount.Width = 90
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 138)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(773, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'OrderHeaderGrid
        '
        Me.OrderHeaderGrid.AllowUserToAddRows = False
        Me.OrderHeaderGrid.AllowUserToDeleteRows = False
        Me.OrderHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.OrderHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OrderHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSalesNo, Me.ColDocNo, Me.ColDocDate, Me.ColDocDateDisplay, Me.Column9, Me.ColShipDateDisplay, Me.ColPriceListNo, Me.ColCustNo, Me.ColCustName, Me.ColOneTime, Me.ColTotal, Me.ColDisc, Me.TotalCoupon, Me.ColAfterDisc, Me.ColVatTotal, Me.ColNetTotal, Me.ColDocStatus, Me.Latitude, Me.Longtitude, Me.SatelliteTime, Me.last_modified, Me.Column1})
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OrderHeaderGrid.DefaultCellStyle = DataGridViewCellStyle22
        Me.OrderHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.OrderHeaderGrid.Location = New System.Drawing.Point(0, 0)
        Me.OrderHeaderGrid.MultiSelect = False
        Me.OrderHeaderGrid.Name = "OrderHeaderGrid"
        Me.OrderHeaderGrid.ReadOnly = True
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderHeaderGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.OrderHeaderGrid.RowHeadersVisible = False
        Me.OrderHeaderGrid.RowTemplate.Height = 20
        Me.OrderHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OrderHeaderGrid.Size = New System.Drawing.Size(773, 138)
        Me.OrderHeaderGrid.TabIndex = 0
        '
        'ColSalesNo
        '
        Me.ColSalesNo.DataPropertyName = "SalesNo"
        Me.ColSalesNo.HeaderText = "Salesman Code"
        Me.ColSalesNo.Name = "ColSalesNo"
        Me.ColSalesNo.ReadOnly = True
        '
        'ColDocNo
        '
        Me.ColDocNo.DataPropertyName = "DocNo"
        Me.ColDocNo.HeaderText = "Document No."
        Me.ColDocNo.Name = "ColDocNo"
        Me.ColDocNo.ReadOnly = True
        '
        'ColDocDate
        '
        Me.ColDocDate.DataPropertyName = "DocDate"
        Me.ColDocDate.HeaderText = "Document Date"
        Me.ColDocDate.Name = "ColDocDate"
        Me.ColDocDate.ReadOnly = True
        Me.ColDocDate.Visible = False
        '
        'ColDocDateDisplay
        '
        Me.ColDocDateDisplay.DataPropertyName = "DocDateDisplay"
        Me.ColDocDateDisplay.HeaderText = "Date"
        Me.ColDocDateDisplay.Name = "ColDocDateDisplay"
        Me.ColDocDateDisplay.ReadOnly = True
        '
        'Column9
        '
        Me.Column9.DataPropertyName = "DocTime"
        Me.Column9.HeaderText = "Time"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 80
        '
        'ColShipDateDisplay
        '
        Me.ColShipDateDisplay.DataPropertyName = "ShipDateDisplay"
        Me.ColShipDateDisplay.HeaderText = "Shipped Date"
        Me.ColShipDateDisplay.Name = "ColShipDateDisplay"
        Me.ColShipDateDisplay.ReadOnly = True
        '
        'ColPriceListNo
        '
        Me.ColPriceListNo.DataPropertyName = "PriceListNo"
        Me.ColPriceListNo.HeaderText = "Price List No."
        Me.ColPriceListNo.Name = "ColPriceListNo"
        Me.ColPriceListNo.ReadOnly = True
        '
        'ColCustNo
        '
        Me.ColCustNo.DataPropertyName = "CustNo"
        Me.ColCustNo.HeaderText = "Customer Code"
        Me.ColCustNo.Name = "ColCustNo"
        Me.ColCustNo.ReadOnly = True
        '
        'ColCustName
        '
        Me.ColCustName.DataPropertyName = "CustName"
        Me.ColCustName.HeaderText = "Customer Name"
        Me.ColCustName.Name = "ColCustName"
        Me.ColCustName.ReadOnly = True
        Me.ColCustName.Width = 180
        '
        'ColOneTime
        '
        Me.ColOneTime.DataPropertyName = "OneTime"
        Me.ColOneTime.HeaderText = "Casual Customer"
        Me.ColOneTime.Name = "ColOneTime"
        Me.ColOneTime.ReadOnly = True
        Me.ColOneTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColOneTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColOneTime.Width = 80
        '
        'ColTotal
        '
        Me.ColTotal.DataPropertyName = "TotalBeforeDisc"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColTotal.DefaultCellStyle = DataGridViewCellStyle24
        Me.ColTotal.HeaderText = "Total"
        Me.ColTotal.Name = "ColTotal"
        Me.ColTotal.ReadOnly = True
        Me.ColTotal.Visible = False
        '
        'ColDisc
        '
        Me.ColDisc.DataPropertyName = "Discount"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColDisc.DefaultCellStyle = DataGridViewCellStyle25
        Me.ColDisc.HeaderText = "Discount"
        Me.ColDisc.Name = "ColDisc"
        Me.ColDisc.ReadOnly = True
        '
        'TotalCoupon
        '
        Me.TotalCoupon.DataPropertyName = "TotalCoupon"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "N2"
        DataGridViewCellStyle26.NullValue = "0"
        Me.TotalCoupon.DefaultCellStyle = DataGridViewCellStyle26
        Me.TotalCoupon.HeaderText = "Total Coupon"
        Me.TotalCoupon.Name = "TotalCoupon"
        Me.TotalCoupon.ReadOnly = True
        '
        'ColAfterDisc
        '
        Me.ColAfterDisc.DataPropertyName = "TotalAfterDisc"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "###,##0.00"
        Me.ColAfterDisc.DefaultCellStyle = DataGridViewCellStyle27
        Me.ColAfterDisc.HeaderText = "Total"
        Me.ColAfterDisc.Name = "ColAfterDisc"
        Me.ColAfterDisc.ReadOnly = True
        '
        'ColVatTotal
        '
        Me.ColVatTotal.DataPropertyName = "VatTotal"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "###,##0.00"
        Me.ColVatTotal.DefaultCellStyle = DataGridViewCellStyle28
        Me.ColVatTotal.HeaderText = "VAT"
        Me.ColVatTotal.Name = "ColVatTotal"
        Me.ColVatTotal.ReadOnly = True
        '
        'ColNetTotal
        '
        Me.ColNetTotal.DataPropertyName = "NetTotal"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "###,##0.00"
        Me.ColNetTotal.DefaultCellStyle = DataGridViewCellStyle29
        Me.ColNetTotal.HeaderText = "Net Total"
        Me.ColNetTotal.Name = "ColNetTotal"
        Me.ColNetTotal.ReadOnly = True
        '
        'ColDocStatus
        '
        Me.ColDocStatus.DataPropertyName = "DocStatus"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColDocStatus.DefaultCellStyle = DataGridViewCellStyle30
        Me.ColDocStatus.HeaderText = "Status"
        Me.ColDocStatus.Name = "ColDocStatus"
        Me.ColDocStatus.ReadOnly = True
        Me.ColDocStatus.Width = 50
        '
        'Latitude
        '
        Me.Latitude.DataPropertyName = "Latitude"
        Me.Latitude.HeaderText = "Latitude"
        Me.Latitude.Name = "Latitude"
        Me.Latitude.ReadOnly = True
        Me.Latitude.Width = 120
        '
        'Longtitude
        '
        Me.Longtitude.DataPropertyName = "Longtitude"
        Me.Longtitude.HeaderText = "Longitude"
        Me.Longtitude.Name = "Longtitude"
        Me.Longtitude.ReadOnly = True
        Me.Longtitude.Width = 120
        '
        'SatelliteTime
        '
        Me.SatelliteTime.DataPropertyName = "SatelliteTime"
        Me.SatelliteTime.HeaderText = "Satellite Time"
        Me.SatelliteTime.Name = "SatelliteTime"
        Me.SatelliteTime.ReadOnly = True
        Me.SatelliteTime.Visible = False
        '
        'last_modified
        '
        Me.last_modified.DataPropertyName = "last_modified"
        Me.last_modified.HeaderText = "Last Modified"
        Me.last_modified.Name = "last_modified"
        Me.last_modified.ReadOnly = True
        Me.last_modified.Width = 150
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "ShipDate"
        Me.Column1.HeaderText = "ShipDate"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'OBTab
        '
        Me.OBTab.Controls.Add(Me.pnlOrderDetail)
        Me.OBTab.Controls.Add(Me.Splitter10)
        Me.OBTab.Controls.Add(Me.OBHeaderGrid)
        Me.OBTab.Location = New System.Drawing.Point(4, 25)
        Me.OBTab.Name = "OBTab"
        Me.OBTab.Padding = New System.Windows.Forms.Padding(3)
        Me.OBTab.Size = New System.Drawing.Size(773, 364)
        Me.OBTab.TabIndex = 12
        Me.OBTab.Text = "Order Booking"
        Me.OBTab.UseVisualStyleBackColor = True
        '
        'pnlOrderDetail
        '
        Me.pnlOrderDetail.Controls.Add(Me.OBDetailCouponGrid)
        Me.pnlOrderDetail.Controls.Add(Me.Splitter3)
        Me.pnlOrderDetail.Controls.Add(Me.OBDetailGrid)
        Me.pnlOrderDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOrderDetail.Location = New System.Drawing.Point(3, 148)
        Me.pnlOrderDetail.Name = "pnlOrderDetail"
        Me.pnlOrderDetail.Size = New System.Drawing.Size(767, 213)
        Me.pnlOrderDetail.TabIndex = 4
        '
        'OBDetailCouponGrid
        '
        Me.OBDetailCouponGrid.AllowUserToAddRows = False
        Me.OBDetailCouponGrid.AllowUserToDeleteRows = False
        Me.OBDetailCouponGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OBDetailCouponGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn78, Me.DataGridViewTextBoxColumn82, Me.DataGridViewTextBoxColumn98, Me.DataGridViewTextBoxColumn109, Me.DataGridViewTextBoxColumn110, Me.DataGridViewTextBoxColumn111})
        Me.OBDetailCouponGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OBDetailCouponGrid.Location = New System.Drawing.Point(0, 108)
        Me.OBDetailCouponGrid.MultiSelect = False
        Me.OBDetailCouponGrid.Name = "OBDetailCouponGrid"
        Me.OBDetailCouponGrid.ReadOnly = True
        Me.OBDetailCouponGrid.RowHeadersVisible = False
        Me.OBDetailCouponGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OBDetailCouponGrid.Size = New System.Drawing.Size(767, 105)
        Me.OBDetailCouponGrid.TabIndex = 8
        '
        'DataGridViewTextBoxColumn78
        '
        Me.DataGridViewTextBoxColumn78.DataPropertyName = "Seq"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn78.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn78.HeaderText = "#"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        Me.DataGridViewTextBoxColumn78.ReadOnly = True
        Me.DataGridViewTextBoxColumn78.Width = 40
        '
        'DataGridViewTextBoxColumn82
        '
        Me.DataGridViewTextBoxColumn82.DataPropertyName = "CouponCode"
        Me.DataGridViewTextBoxColumn82.HeaderText = "Coupon Code"
        Me.DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        Me.DataGridViewTextBoxColumn82.ReadOnly = True
        '
        'DataGridViewTextBoxColumn98
        '
        Me.DataGridViewTextBoxColumn98.DataPropertyName = "CouponDesc"
        Me.DataGridViewTextBoxColumn98.HeaderText = "Coupon Description"
        Me.DataGridViewTextBoxColumn98.Name = "DataGridViewTextBoxColumn98"
        Me.DataGridViewTextBoxColumn98.ReadOnly = True
        Me.DataGridViewTextBoxColumn98.Width = 150
        '
        'DataGridViewTextBoxColumn109
        '
        Me.DataGridViewTextBoxColumn109.DataPropertyName = "CouponQty"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.NullValue = "0"
        Me.DataGridViewTextBoxColumn109.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn109.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn109.Name = "DataGridViewTextBoxColumn109"
        Me.DataGridViewTextBoxColumn109.ReadOnly = True
        Me.DataGridViewTextBoxColumn109.Width = 70
        '
        'DataGridViewTextBoxColumn110
        '
        Me.DataGridViewTextBoxColumn110.DataPropertyName = "Value"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle33.Format = "N2"
        DataGridViewCellStyle33.NullValue = "0"
        Me.DataGridViewTextBoxColumn110.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn110.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn110.Name = "DataGridViewTextBoxColumn110"
        Me.DataGridViewTextBoxColumn110.ReadOnly = True
        Me.DataGridViewTextBoxColumn110.Width = 70
        '
        'DataGridViewTextBoxColumn111
        '
        Me.DataGridViewTextBoxColumn111.DataPropertyName = "Amount"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Format = "N2"
        DataGridViewCellStyle34.NullValue = "0"
        Me.DataGridViewTextBoxColumn111.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn111.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn111.Name = "DataGridViewTextBoxColumn111"
        Me.DataGridViewTextBoxColumn111.ReadOnly = True
        Me.DataGridViewTextBoxColumn111.Width = 80
        '
        'Splitter3
        '
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter3.Location = New System.Drawing.Point(0, 105)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(767, 3)
        Me.Splitter3.TabIndex = 7
        Me.Splitter3.TabStop = False
        '
        'OBDetailGrid
        '
        Me.OBDetailGrid.AllowUserToAddRows = False
        Me.OBDetailGrid.AllowUserToDeleteRows = False
        Me.OBDetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OBDetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle35
        Me.OBDetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OBDetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.colVatRate_OB, Me.colVat_OB, Me.DataGridViewTextBoxColumn27})
        Me.OBDetailGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.OBDetailGrid.Location = New System.Drawing.Point(0, 0)
        Me.OBDetailGrid.MultiSelect = False
        Me.OBDetailGrid.Name = "OBDetailGrid"
        Me.OBDetailGrid.ReadOnly = True
        Me.OBDetailGrid.RowHeadersVisible = False
        Me.OBDetailGrid.RowTemplate.Height = 20
        Me.OBDetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OBDetailGrid.Size = New System.Drawing.Size(767, 105)
        Me.OBDetailGrid.TabIndex = 6
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "OrderNo"
        Me.DataGridViewTextBoxColumn16.HeaderText = "OrderNo"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "Seq"
        Me.DataGridViewTextBoxColumn17.HeaderText = "#"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.Width = 40
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.DataPropertyName = "IsFree"
        Me.DataGridViewCheckBoxColumn2.HeaderText = "Free"
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.ReadOnly = True
        Me.DataGridViewCheckBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn2.Width = 40
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "ItemCode"
        Me.DataGridViewTextBoxColumn18.HeaderText = "Item Code"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "ItemDesc"
        Me.DataGridViewTextBoxColumn19.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Width = 180
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "OrderQty"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewTextBoxColumn20.HeaderText = "Qty"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Visible = False
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "OrderQtyDisplay"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.Format = "0"
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridViewTextBoxColumn21.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Width = 60
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "UnitCode"
        Me.DataGridViewTextBoxColumn22.HeaderText = "UnitCode"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Visible = False
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "UnitName"
        Me.DataGridViewTextBoxColumn23.HeaderText = "Unit Name"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "Price"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle38.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn24.HeaderText = "Price"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Width = 60
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "Amount"
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle39.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn25.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Width = 80
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "Discount"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle40.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridViewTextBoxColumn26.HeaderText = "Discount"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.Width = 60
        '
        'colVatRate_OB
        '
        Me.colVatRate_OB.DataPropertyName = "Cost"
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle41.Format = "###,##0.00"
        Me.colVatRate_OB.DefaultCellStyle = DataGridViewCellStyle41
        Me.colVatRate_OB.HeaderText = "VAT Rate"
        Me.colVatRate_OB.Name = "colVatRate_OB"
        Me.colVatRate_OB.ReadOnly = True
        Me.colVatRate_OB.Visible = False
        '
        'colVat_OB
        '
        Me.colVat_OB.DataPropertyName = "VatAmount"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle42.Format = "###,##0.00"
        Me.colVat_OB.DefaultCellStyle = DataGridViewCellStyle42
        Me.colVat_OB.HeaderText = "VAT"
        Me.colVat_OB.Name = "colVat_OB"
        Me.colVat_OB.ReadOnly = True
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "NetAmount"
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle43.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle43
        Me.DataGridViewTextBoxColumn27.HeaderText = "Net Amount"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.Width = 90
        '
        'Splitter10
        '
        Me.Splitter10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter10.Location = New System.Drawing.Point(3, 145)
        Me.Splitter10.Name = "Splitter10"
        Me.Splitter10.Size = New System.Drawing.Size(767, 3)
        Me.Splitter10.TabIndex = 2
        Me.Splitter10.TabStop = False
        '
        'OBHeaderGrid
        '
        Me.OBHeaderGrid.AllowUserToAddRows = False
        Me.OBHeaderGrid.AllowUserToDeleteRows = False
        Me.OBHeaderGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle44.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        DataGridViewCellStyle44.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle44.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle44.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle44.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OBHeaderGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle44
        Me.OBHeaderGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OBHeaderGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.ColOrderNo, Me.ColOrderDate, Me.DataGridViewTextBoxColumn5, Me.Column10, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.ColOBPriceListNo, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.OrderOneTime, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.Column8, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.ColOrderStatus, Me.OrderLatitude, Me.OrderLongtitude, Me.OrderSatelliteTime})
        Me.OBHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.OBHeaderGrid.Location = New System.Drawing.Point(3, 3)
        Me.OBHeaderGrid.MultiSelect = False
        Me.OBHeaderGrid.Name = "OBHeaderGrid"
        Me.OBHeaderGrid.ReadOnly = True
        Me.OBHeaderGrid.RowHeadersVisible = False
        Me.OBHeaderGrid.RowTemplate.Height = 20
        Me.OBHeaderGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OBHeaderGrid.Size = New System.Drawing.Size(767, 142)
        Me.OBHeaderGrid.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "SalesNo"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Salesman Code"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'ColOrderNo
        '
        Me.ColOrderNo.DataPropertyName = "OrderNo"
        Me.ColOrderNo.HeaderText = "Order No."
        Me.ColOrderNo.Name = "ColOrderNo"
        Me.ColOrderNo.ReadOnly = True
        '
        'ColOrderDate
        '
        Me.ColOrderDate.DataPropertyName = "OrderDate"
        Me.ColOrderDate.HeaderText = "OrderDate"
        Me.ColOrderDate.Name = "ColOrderDate"
        Me.ColOrderDate.ReadOnly = True
        Me.ColOrderDate.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "OrderDateDisplay"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'Column10
        '
        Me.Column10.DataPropertyName = "OrderTime"
        Me.Column10.HeaderText = "Time"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Width = 90
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "ShipDate"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Shipped Date"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "ShipDateDisplay"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Shipped Date"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'ColOBPriceListNo
        '
        Me.ColOBPriceListNo.DataPropertyName = "PriceListNo"
        Me.ColOBPriceListNo.HeaderText = "Price List No."
        Me.ColOBPriceListNo.Name = "ColOBPriceListNo"
        Me.ColOBPriceListNo.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "CustNo"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Customer Code"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "CustName"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Customer Name"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 180
        '
        'OrderOneTime
        '
        Me.OrderOneTime.DataPropertyName = "OneTime"
        Me.OrderOneTime.HeaderText = "Casual Customer"
        Me.OrderOneTime.Name = "OrderOneTime"
        Me.OrderOneTime.ReadOnly = True
        Me.OrderOneTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OrderOneTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.OrderOneTime.Width = 60
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "TotalBeforeDisc"
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle45
        Me.DataGridViewTextBoxColumn10.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Visible = False
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "Discount"
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle46
        Me.DataGridViewTextBoxColumn11.HeaderText = "Discount"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'Column8
        '
        Me.Column8.DataPropertyName = "TotalCoupon"
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle47.Format = "N2"
        DataGridViewCellStyle47.NullValue = "0"
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle47
        Me.Column8.HeaderText = "Total Coupon"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "TotalAfterDisc"
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle48.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle48
        Me.DataGridViewTextBoxColumn12.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "VatTotal"
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle49.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle49
        Me.DataGridViewTextBoxColumn13.HeaderText = "VAT"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "NetTotal"
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle50.Format = "###,##0.00"
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle50
        Me.DataGridViewTextBoxColumn14.HeaderText = "Net Total"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        '
        'ColOrderStatus
        '
        Me.ColOrderStatus.DataPropertyName = "OrderStatus"
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColOrderStatus.DefaultCellStyle = DataGridViewCellStyle51
        Me.ColOrderStatus.HeaderText = "Status"
        Me.ColOrderStatus.Name = "ColOrderStatus"
        Me.ColOrderStatus.ReadOnly = True
        Me.ColOrderStatus.Width = 50
        '
        'OrderLatitude
        '
        Me.OrderLatitude.DataPropertyName = "Latitude"
        Me.OrderLatitude.HeaderText = "Latitude"
        Me.OrderLatitude.Name = "OrderLatitude"
        Me.OrderLatitude.ReadOnly = True
        Me.OrderLatitude.Width = 120
        '
        'OrderLongtitude
        '
        Me.OrderLongtitude.DataPropertyName = "Longtitude"
        Me.OrderLongtitude.HeaderText = "Longitude"
        Me.OrderLongtitude.Name = "OrderLongtitude"
        Me.OrderLongtitude.ReadOnly = True
        Me.OrderLongtitude.Width = 120
        '
        'OrderSatelliteTime
        '
        Me.OrderSatelliteTime.DataPropertyName = "SatelliteTime"
        Me.OrderSatelliteTime.HeaderText = "Sattlelite Time"
        Me.OrderSatelliteTime.Name = "OrderSatelliteTime"
        Me.OrderSatelliteTime.ReadOnly = True
        Me.OrderSatelliteTime.Visible = False
        '
        'frmViewPriceRequest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 571)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Controls.Add(Me.TabTransaction)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewPriceRequest"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View Price Request"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabTransaction.ResumeLayout(False)
        Me.SalesTab.ResumeLayout(False)
        Me.pnlTransacDetail.ResumeLayout(False)
        CType(Me.OrderDetailCouponGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OBTab.ResumeLayout(False)
        Me.pnlOrderDetail.ResumeLayout(False)
        CType(Me.OBDetailCouponGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OBDetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OBHeaderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents XpGradientPanel1 As SteepValley.Windows.Forms.XPGradientPanel
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDocument As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLastModified As System.Windows.Forms.RadioButton
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbVanDesc As System.Windows.Forms.Label
    Friend WithEvents lbVanNo As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkAllSales As System.Windows.Forms.CheckBox
    Friend WithEvents lbSalesName As System.Windows.Forms.Label
    Friend WithEvents btnSalesLookup As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabTransaction As System.Windows.Forms.TabControl
    Friend WithEvents SalesTab As System.Windows.Forms.TabPage
    Friend WithEvents pnlTransacDetail As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents OrderHeaderGrid As System.Windows.Forms.DataGridView
    Friend WithEvents OBTab As System.Windows.Forms.TabPage
    Friend WithEvents pnlOrderDetail As System.Windows.Forms.Panel
    Friend WithEvents Splitter10 As System.Windows.Forms.Splitter
    Friend WithEvents OBHeaderGrid As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOrderNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOrderDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOBPriceListNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderOneTime As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOrderStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderLatitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderLongtitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderSatelliteTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDetailCouponGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Trans_Seq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ColDocNo1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColIsFree As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColItemDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQtyDisplay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColUnitName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDiscount1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBillDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVatRate_VS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVatAmountDetail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNetAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents OBDetailCouponGrid As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn78 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn82 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn98 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn109 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn110 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn111 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents OBDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVatRate_OB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVat_OB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSalesNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocDateDisplay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColShipDateDisplay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPriceListNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCustName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOneTime As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalCoupon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAfterDisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColVatTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNetTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDocStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Latitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Longtitude As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SatelliteTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents last_modified As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
