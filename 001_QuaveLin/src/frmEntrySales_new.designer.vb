Partial Class frmEntrySales_new
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntrySales_new))
        Me.lblSalesName = New System.Windows.Forms.Label
        Me.lblBranchName = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.ComboOrderType = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkUseGPS = New System.Windows.Forms.CheckBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblVanDesc = New System.Windows.Forms.Label
        Me.txtVanNo = New System.Windows.Forms.TextBox
        Me.lblVan = New System.Windows.Forms.Label
        Me.btnVanLookup = New System.Windows.Forms.Button
        Me.txtPaymentCode = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblManagerName = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtTempInvFormat = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.ctxtTempInvNo = New C1.Win.C1Input.C1TextBox
        Me.txtTransferFormat = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtOrderFormat = New System.Windows.Forms.TextBox
        Me.txtCaseRefundFormat = New System.Windows.Forms.TextBox
        Me.LabelRequestFormat = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.ctxtCaseRefundNo = New C1.Win.C1Input.C1TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtReqFormat = New System.Windows.Forms.TextBox
        Me.txtCaseInsuranceFormat = New System.Windows.Forms.TextBox
        Me.ctxtOrderNo = New C1.Win.C1Input.C1TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.ctxtReqNo = New C1.Win.C1Input.C1TextBox
        Me.ctxtCaseInsuranceNo = New C1.Win.C1Input.C1TextBox
        Me.txtPOrderFormat = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.ctxtPOrderNo = New C1.Win.C1Input.C1TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtBuyBottleFormat = New System.Windows.Forms.TextBox
        Me.txtRefundFormat = New System.Windows.Forms.TextBox
        Me.txtRewardFormat = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtCountFormat = New System.Windows.Forms.TextBox
        Me.ctxtRewardNo = New C1.Win.C1Input.C1TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.ctxtBuyBottleNo = New C1.Win.C1Input.C1TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ctxtCountNo = New C1.Win.C1Input.C1TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ctxtRefundNo = New C1.Win.C1Input.C1TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtPaymentFormat = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.ctxtPaymentNo = New C1.Win.C1Input.C1TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkShopTypeDisc = New System.Windows.Forms.CheckBox
        Me.chkCustDisc = New System.Windows.Forms.CheckBox
        Me.chkGroupDisc = New System.Windows.Forms.CheckBox
        Me.chkItemDisc = New System.Windows.Forms.CheckBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.chbGPSAutoApproved = New System.Windows.Forms.CheckBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.pnlWH = New System.Windows.Forms.Panel
        Me.lblWHDesc = New System.Windows.Forms.Label
        Me.txtWHCode = New System.Windows.Forms.TextBox
        Me.btnWHLookup = New System.Windows.Forms.Button
        Me.pnlVan = New System.Windows.Forms.Panel
        Me.chbNoVan = New System.Windows.Forms.CheckBox
        Me.chbActive = New System.Windows.Forms.CheckBox
        Me.chbPriceRequest = New System.Windows.Forms.CheckBox
        Me.chbUseRePrint = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox
        Me.lblBranchCode = New System.Windows.Forms.Label
        Me.lblCompanyID = New System.Windows.Forms.Label
        Me.lblManagerNo = New System.Windows.Forms.Label
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.tabDocument = New System.Windows.Forms.TabPage
        Me.ctxtTransferNo = New C1.Win.C1Input.C1TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtCustStockFormat = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ctxtCustStockNo = New C1.Win.C1Input.C1TextBox
        Me.tabDocument2 = New System.Windows.Forms.TabPage
        Me.ctxtBillingTBNo = New C1.Win.C1Input.C1TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.txtBillingTBFormat = New System.Windows.Forms.TextBox
        Me.ctxtBillingNo = New C1.Win.C1Input.C1TextBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.txtBillingFormat = New System.Windows.Forms.TextBox
        Me.ctxtPaymentTBNo = New C1.Win.C1Input.C1TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.txtPaymentTBFormat = New System.Windows.Forms.TextBox
        Me.pnlNotUse = New System.Windows.Forms.Panel
        Me.ctxtSalesInvoiceNo = New C1.Win.C1Input.C1TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.ctxtSurveyNo = New C1.Win.C1Input.C1TextBox
        Me.txtSalesInvoiceFormat = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.txtSurveyFormat = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.ctxtReturnTBNo = New C1.Win.C1Input.C1TextBox
        Me.ctxtExchangeNo = New C1.Win.C1Input.C1TextBox
        Me.ctxtInvoiceTBNo = New C1.Win.C1Input.C1TextBox
        Me.ctxtInvCRTBNo = New C1.Win.C1Input.C1TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.txtExchangeFormat = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.txtReturnTBFormat = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtInvCRTBFormat = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtInvoiceTBFormat = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.tabOther = New System.Windows.Forms.TabPage
        Me.tabProduct = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboProductGroup = New System.Windows.Forms.ComboBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.btnBrowseSales = New System.Windows.Forms.Button
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        CType(Me.ctxtTempInvNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtCaseRefundNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtOrderNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtReqNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtCaseInsuranceNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtPOrderNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtRewardNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtBuyBottleNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtCountNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtRefundNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtPaymentNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.pnlWH.SuspendLayout()
        Me.pnlVan.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabDocument.SuspendLayout()
        CType(Me.ctxtTransferNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtCustStockNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDocument2.SuspendLayout()
        CType(Me.ctxtBillingTBNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtBillingNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtPaymentTBNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNotUse.SuspendLayout()
        CType(Me.ctxtSalesInvoiceNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtSurveyNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtReturnTBNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtExchangeNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtInvoiceTBNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtInvCRTBNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOther.SuspendLayout()
        Me.tabProduct.SuspendLayout()
        Me.SuspendLayout()
        'lblSalesName
        Me.lblSalesName.BackColor = System.Drawing.Color.Pink
        Me.lblSalesName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesName.Location = New System.Drawing.Point(212, 42)
        Me.lblSalesName.Name = "lblSalesName"
        Me.lblSalesName.Size = New System.Drawing.Size(250, 20)
        Me.lblSalesName.TabIndex = 1
        Me.lblSalesName.Text = "lblSalesName"
        Me.lblSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblBranchName
        Me.lblBranchName.BackColor = System.Drawing.Color.Pink
        Me.lblBranchName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBranchName.Location = New System.Drawing.Point(195, 75)
        Me.lblBranchName.Name = "lblBranchName"
        Me.lblBranchName.Size = New System.Drawing.Size(250, 20)
        Me.lblBranchName.TabIndex = 49
        Me.lblBranchName.Text = "lblBranchName"
        Me.lblBranchName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(12, 79)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(40, 13)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "Branch"
        'ComboOrderType
        Me.ComboOrderType.FormattingEnabled = True
        Me.ComboOrderType.Items.AddRange(New Object() {"VS", "OB"})
        Me.ComboOrderType.Location = New System.Drawing.Point(330, 190)
        Me.ComboOrderType.Name = "ComboOrderType"
        Me.ComboOrderType.Size = New System.Drawing.Size(74, 21)
        Me.ComboOrderType.TabIndex = 3
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(263, 193)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 13)
        Me.Label21.TabIndex = 45
        Me.Label21.Text = "Sales Type"
        'chkUseGPS
        Me.chkUseGPS.AutoSize = True
        Me.chkUseGPS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseGPS.Location = New System.Drawing.Point(109, 228)
        Me.chkUseGPS.Name = "chkUseGPS"
        Me.chkUseGPS.Size = New System.Drawing.Size(105, 17)
        Me.chkUseGPS.TabIndex = 4
        Me.chkUseGPS.Text = "Use Auto GPS "
        Me.chkUseGPS.UseVisualStyleBackColor = True
        'ImageList1
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        'lblVanDesc
        Me.lblVanDesc.BackColor = System.Drawing.Color.Pink
        Me.lblVanDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVanDesc.Location = New System.Drawing.Point(89, 3)
        Me.lblVanDesc.Name = "lblVanDesc"
        Me.lblVanDesc.Size = New System.Drawing.Size(220, 20)
        Me.lblVanDesc.TabIndex = 42
        Me.lblVanDesc.Text = "lbVanDesc"
        Me.lblVanDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtVanNo
        Me.txtVanNo.BackColor = System.Drawing.Color.Pink
        Me.txtVanNo.Location = New System.Drawing.Point(3, 3)
        Me.txtVanNo.MaxLength = 6
        Me.txtVanNo.Name = "txtVanNo"
        Me.txtVanNo.Size = New System.Drawing.Size(80, 21)
        Me.txtVanNo.TabIndex = 0
        Me.txtVanNo.Text = "txtVanNo"
        'lblVan
        Me.lblVan.AutoSize = True
        Me.lblVan.Location = New System.Drawing.Point(16, 136)
        Me.lblVan.Name = "lblVan"
        Me.lblVan.Size = New System.Drawing.Size(25, 13)
        Me.lblVan.TabIndex = 41
        Me.lblVan.Text = "Van"
        'btnVanLookup
        Me.btnVanLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnVanLookup.ImageIndex = 0
        Me.btnVanLookup.ImageList = Me.ImageList1
        Me.btnVanLookup.Location = New System.Drawing.Point(315, 2)
        Me.btnVanLookup.Name = "btnVanLookup"
        Me.btnVanLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnVanLookup.TabIndex = 1
        Me.btnVanLookup.TabStop = False
        'txtPaymentCode
        Me.txtPaymentCode.Location = New System.Drawing.Point(112, 191)
        Me.txtPaymentCode.MaxLength = 20
        Me.txtPaymentCode.Name = "txtPaymentCode"
        Me.txtPaymentCode.Size = New System.Drawing.Size(124, 21)
        Me.txtPaymentCode.TabIndex = 2
        Me.txtPaymentCode.Text = "txtPaymentCode"
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 193)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 13)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Payment Code"
        'lblManagerName
        Me.lblManagerName.BackColor = System.Drawing.Color.Pink
        Me.lblManagerName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblManagerName.Location = New System.Drawing.Point(195, 20)
        Me.lblManagerName.Name = "lblManagerName"
        Me.lblManagerName.Size = New System.Drawing.Size(250, 20)
        Me.lblManagerName.TabIndex = 40
        Me.lblManagerName.Text = "lbManagerName"
        Me.lblManagerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Commander"
        'txtSalesNo
        Me.txtSalesNo.BackColor = System.Drawing.Color.Pink
        Me.txtSalesNo.Enabled = False
        Me.txtSalesNo.Location = New System.Drawing.Point(126, 42)
        Me.txtSalesNo.MaxLength = 6
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(80, 21)
        Me.txtSalesNo.TabIndex = 0
        Me.txtSalesNo.Text = "txtSalesNo"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Salesman"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnSave
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(428, 454)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 4
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        'btnClose
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(534, 454)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 30)
        Me.btnClose.TabIndex = 5
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(299, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "===>"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label33
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(299, 164)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(39, 13)
        Me.Label33.TabIndex = 49
        Me.Label33.Text = "===>"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(299, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "===>"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label16
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(291, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(205, 19)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Current Running Number "
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'txtTempInvFormat
        Me.txtTempInvFormat.BackColor = System.Drawing.Color.Pink
        Me.txtTempInvFormat.Location = New System.Drawing.Point(200, 81)
        Me.txtTempInvFormat.MaxLength = 12
        Me.txtTempInvFormat.Name = "txtTempInvFormat"
        Me.txtTempInvFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtTempInvFormat.TabIndex = 4
        Me.txtTempInvFormat.Text = format_Default
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(21, 84)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(82, 13)
        Me.Label32.TabIndex = 30
        Me.Label32.Text = "Invoice (Credit)"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label17
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(200, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Format"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'ctxtTempInvNo
        Me.ctxtTempInvNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtTempInvNo.Location = New System.Drawing.Point(340, 81)
        Me.ctxtTempInvNo.Name = "ctxtTempInvNo"
        Me.ctxtTempInvNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtTempInvNo.TabIndex = 5
        Me.ctxtTempInvNo.Tag = Nothing
        Me.ctxtTempInvNo.Value = "IR"
        'txtTransferFormat
        Me.txtTransferFormat.BackColor = System.Drawing.Color.Pink
        Me.txtTransferFormat.Location = New System.Drawing.Point(200, 162)
        Me.txtTransferFormat.MaxLength = 12
        Me.txtTransferFormat.Name = "txtTransferFormat"
        Me.txtTransferFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtTransferFormat.TabIndex = 10
        Me.txtTransferFormat.Text = format_Default
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(282, 91)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 13)
        Me.Label30.TabIndex = 44
        Me.Label30.Text = "===>"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtOrderFormat
        Me.txtOrderFormat.BackColor = System.Drawing.Color.Pink
        Me.txtOrderFormat.Location = New System.Drawing.Point(200, 27)
        Me.txtOrderFormat.MaxLength = 12
        Me.txtOrderFormat.Name = "txtOrderFormat"
        Me.txtOrderFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtOrderFormat.TabIndex = 0
        Me.txtOrderFormat.Text = format_Default
        'txtCaseRefundFormat
        Me.txtCaseRefundFormat.BackColor = System.Drawing.Color.Pink
        Me.txtCaseRefundFormat.Location = New System.Drawing.Point(180, 88)
        Me.txtCaseRefundFormat.MaxLength = 12
        Me.txtCaseRefundFormat.Name = "txtCaseRefundFormat"
        Me.txtCaseRefundFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtCaseRefundFormat.TabIndex = 22
        Me.txtCaseRefundFormat.Text = format_Default
        'LabelRequestFormat
        Me.LabelRequestFormat.AutoSize = True
        Me.LabelRequestFormat.Location = New System.Drawing.Point(21, 192)
        Me.LabelRequestFormat.Name = "LabelRequestFormat"
        Me.LabelRequestFormat.Size = New System.Drawing.Size(87, 13)
        Me.LabelRequestFormat.TabIndex = 10
        Me.LabelRequestFormat.Text = "Product Request"
        Me.LabelRequestFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(13, 92)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(86, 13)
        Me.Label31.TabIndex = 42
        Me.Label31.Text = "Case Return Slip"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(21, 165)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(99, 13)
        Me.Label34.TabIndex = 47
        Me.Label34.Text = "Money Transferred"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtCaseRefundNo
        Me.ctxtCaseRefundNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtCaseRefundNo.Location = New System.Drawing.Point(327, 88)
        Me.ctxtCaseRefundNo.Name = "ctxtCaseRefundNo"
        Me.ctxtCaseRefundNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtCaseRefundNo.TabIndex = 23
        Me.ctxtCaseRefundNo.Tag = Nothing
        Me.ctxtCaseRefundNo.Value = "CT"
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(21, 30)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(77, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Invoice (Cash)"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(282, 64)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 13)
        Me.Label28.TabIndex = 40
        Me.Label28.Text = "===>"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtReqFormat
        Me.txtReqFormat.BackColor = System.Drawing.Color.Pink
        Me.txtReqFormat.Location = New System.Drawing.Point(200, 189)
        Me.txtReqFormat.MaxLength = 12
        Me.txtReqFormat.Name = "txtReqFormat"
        Me.txtReqFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtReqFormat.TabIndex = 12
        Me.txtReqFormat.Text = format_Default
        'txtCaseInsuranceFormat
        Me.txtCaseInsuranceFormat.BackColor = System.Drawing.Color.Pink
        Me.txtCaseInsuranceFormat.Location = New System.Drawing.Point(180, 61)
        Me.txtCaseInsuranceFormat.MaxLength = 12
        Me.txtCaseInsuranceFormat.Name = "txtCaseInsuranceFormat"
        Me.txtCaseInsuranceFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtCaseInsuranceFormat.TabIndex = 20
        Me.txtCaseInsuranceFormat.Text = format_Default
        'ctxtOrderNo
        Me.ctxtOrderNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtOrderNo.Location = New System.Drawing.Point(340, 27)
        Me.ctxtOrderNo.Name = "ctxtOrderNo"
        Me.ctxtOrderNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtOrderNo.TabIndex = 1
        Me.ctxtOrderNo.Tag = Nothing
        Me.ctxtOrderNo.Value = "IV"
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(13, 65)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(104, 13)
        Me.Label29.TabIndex = 38
        Me.Label29.Text = "Case Guarantee Slip"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtReqNo
        Me.ctxtReqNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtReqNo.Location = New System.Drawing.Point(340, 189)
        Me.ctxtReqNo.MaxLength = 10
        Me.ctxtReqNo.Name = "ctxtReqNo"
        Me.ctxtReqNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtReqNo.TabIndex = 13
        Me.ctxtReqNo.Tag = Nothing
        Me.ctxtReqNo.Value = "RQ"
        'ctxtCaseInsuranceNo
        Me.ctxtCaseInsuranceNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtCaseInsuranceNo.Location = New System.Drawing.Point(327, 61)
        Me.ctxtCaseInsuranceNo.Name = "ctxtCaseInsuranceNo"
        Me.ctxtCaseInsuranceNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtCaseInsuranceNo.TabIndex = 21
        Me.ctxtCaseInsuranceNo.Tag = Nothing
        Me.ctxtCaseInsuranceNo.Value = "CI"
        'txtPOrderFormat
        Me.txtPOrderFormat.BackColor = System.Drawing.Color.Pink
        Me.txtPOrderFormat.Location = New System.Drawing.Point(200, 54)
        Me.txtPOrderFormat.MaxLength = 12
        Me.txtPOrderFormat.Name = "txtPOrderFormat"
        Me.txtPOrderFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtPOrderFormat.TabIndex = 2
        Me.txtPOrderFormat.Text = format_Default
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(282, 37)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(39, 13)
        Me.Label26.TabIndex = 36
        Me.Label26.Text = "===>"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtPOrderNo
        Me.ctxtPOrderNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtPOrderNo.Location = New System.Drawing.Point(340, 54)
        Me.ctxtPOrderNo.Name = "ctxtPOrderNo"
        Me.ctxtPOrderNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtPOrderNo.TabIndex = 3
        Me.ctxtPOrderNo.Tag = Nothing
        Me.ctxtPOrderNo.Value = "OB"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 13)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Reward Slip"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(21, 219)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 13)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "Stock Count"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtBuyBottleFormat
        Me.txtBuyBottleFormat.BackColor = System.Drawing.Color.Pink
        Me.txtBuyBottleFormat.Location = New System.Drawing.Point(180, 34)
        Me.txtBuyBottleFormat.MaxLength = 12
        Me.txtBuyBottleFormat.Name = "txtBuyBottleFormat"
        Me.txtBuyBottleFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtBuyBottleFormat.TabIndex = 18
        Me.txtBuyBottleFormat.Text = format_Default
        'txtRefundFormat
        Me.txtRefundFormat.BackColor = System.Drawing.Color.Pink
        Me.txtRefundFormat.Location = New System.Drawing.Point(200, 108)
        Me.txtRefundFormat.MaxLength = 12
        Me.txtRefundFormat.Name = "txtRefundFormat"
        Me.txtRefundFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtRefundFormat.TabIndex = 6
        Me.txtRefundFormat.Text = format_Default
        'txtRewardFormat
        Me.txtRewardFormat.BackColor = System.Drawing.Color.Pink
        Me.txtRewardFormat.Location = New System.Drawing.Point(180, 7)
        Me.txtRewardFormat.MaxLength = 12
        Me.txtRewardFormat.Name = "txtRewardFormat"
        Me.txtRewardFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtRewardFormat.TabIndex = 16
        Me.txtRewardFormat.Text = format_Default
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(21, 57)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(75, 13)
        Me.Label25.TabIndex = 26
        Me.Label25.Text = "Order Booking"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 38)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(75, 13)
        Me.Label27.TabIndex = 34
        Me.Label27.Text = "Buy Bottle Slip"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtCountFormat
        Me.txtCountFormat.BackColor = System.Drawing.Color.Pink
        Me.txtCountFormat.Location = New System.Drawing.Point(200, 216)
        Me.txtCountFormat.MaxLength = 12
        Me.txtCountFormat.Name = "txtCountFormat"
        Me.txtCountFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtCountFormat.TabIndex = 14
        Me.txtCountFormat.Text = format_Default
        'ctxtRewardNo
        Me.ctxtRewardNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtRewardNo.Location = New System.Drawing.Point(327, 7)
        Me.ctxtRewardNo.MaxLength = 10
        Me.ctxtRewardNo.Name = "ctxtRewardNo"
        Me.ctxtRewardNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtRewardNo.TabIndex = 17
        Me.ctxtRewardNo.Tag = Nothing
        Me.ctxtRewardNo.Value = "RW"
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(21, 111)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(85, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Goods Returned"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtBuyBottleNo
        Me.ctxtBuyBottleNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtBuyBottleNo.Location = New System.Drawing.Point(327, 34)
        Me.ctxtBuyBottleNo.Name = "ctxtBuyBottleNo"
        Me.ctxtBuyBottleNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtBuyBottleNo.TabIndex = 19
        Me.ctxtBuyBottleNo.Tag = Nothing
        Me.ctxtBuyBottleNo.Value = "BB"
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(299, 57)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(39, 13)
        Me.Label24.TabIndex = 28
        Me.Label24.Text = "===>"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(282, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "===>"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtCountNo
        Me.ctxtCountNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtCountNo.Location = New System.Drawing.Point(340, 216)
        Me.ctxtCountNo.MaxLength = 10
        Me.ctxtCountNo.Name = "ctxtCountNo"
        Me.ctxtCountNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtCountNo.TabIndex = 15
        Me.ctxtCountNo.Tag = Nothing
        Me.ctxtCountNo.Value = "CS"
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(299, 111)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "===>"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtRefundNo
        Me.ctxtRefundNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtRefundNo.Location = New System.Drawing.Point(340, 108)
        Me.ctxtRefundNo.MaxLength = 10
        Me.ctxtRefundNo.Name = "ctxtRefundNo"
        Me.ctxtRefundNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtRefundNo.TabIndex = 7
        Me.ctxtRefundNo.Tag = Nothing
        Me.ctxtRefundNo.Value = "RT"
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(299, 218)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 13)
        Me.Label15.TabIndex = 16
        Me.Label15.Text = "===>"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtPaymentFormat
        Me.txtPaymentFormat.BackColor = System.Drawing.Color.Pink
        Me.txtPaymentFormat.Location = New System.Drawing.Point(200, 135)
        Me.txtPaymentFormat.MaxLength = 12
        Me.txtPaymentFormat.Name = "txtPaymentFormat"
        Me.txtPaymentFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtPaymentFormat.TabIndex = 8
        Me.txtPaymentFormat.Text = format_Default
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(299, 137)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 13)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "===>"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(299, 191)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "===>"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtPaymentNo
        Me.ctxtPaymentNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtPaymentNo.Location = New System.Drawing.Point(340, 135)
        Me.ctxtPaymentNo.MaxLength = 10
        Me.ctxtPaymentNo.Name = "ctxtPaymentNo"
        Me.ctxtPaymentNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtPaymentNo.TabIndex = 9
        Me.ctxtPaymentNo.Tag = Nothing
        Me.ctxtPaymentNo.Value = "PM"
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(21, 137)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 13)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "Payment Document"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.chkShopTypeDisc)
        Me.GroupBox3.Controls.Add(Me.chkCustDisc)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(554, 61)
        Me.GroupBox3.TabIndex = 24
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Bill Discount Setup"
        'chkShopTypeDisc
        Me.chkShopTypeDisc.Location = New System.Drawing.Point(12, 19)
        Me.chkShopTypeDisc.Name = "chkShopTypeDisc"
        Me.chkShopTypeDisc.Size = New System.Drawing.Size(150, 24)
        Me.chkShopTypeDisc.TabIndex = 0
        Me.chkShopTypeDisc.Text = "Shop Type Discount"
        'chkCustDisc
        Me.chkCustDisc.Location = New System.Drawing.Point(168, 19)
        Me.chkCustDisc.Name = "chkCustDisc"
        Me.chkCustDisc.Size = New System.Drawing.Size(150, 24)
        Me.chkCustDisc.TabIndex = 1
        Me.chkCustDisc.Text = "Customer Discount"
        'chkGroupDisc
        Me.chkGroupDisc.Enabled = False
        Me.chkGroupDisc.Location = New System.Drawing.Point(15, 113)
        Me.chkGroupDisc.Name = "chkGroupDisc"
        Me.chkGroupDisc.Size = New System.Drawing.Size(104, 24)
        Me.chkGroupDisc.TabIndex = 3
        Me.chkGroupDisc.Text = "Group Discount"
        Me.chkGroupDisc.Visible = False
        'chkItemDisc
        Me.chkItemDisc.ForeColor = System.Drawing.Color.Red
        Me.chkItemDisc.Location = New System.Drawing.Point(15, 83)
        Me.chkItemDisc.Name = "chkItemDisc"
        Me.chkItemDisc.Size = New System.Drawing.Size(174, 24)
        Me.chkItemDisc.TabIndex = 2
        Me.chkItemDisc.Text = "Edit Promotion Discount"
        'txtPassword
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Control
        Me.txtPassword.Location = New System.Drawing.Point(103, 20)
        Me.txtPassword.MaxLength = 6
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(124, 21)
        Me.txtPassword.TabIndex = 0
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Password"
        'TabControl1
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabDocument)
        Me.TabControl1.Controls.Add(Me.tabDocument2)
        Me.TabControl1.Controls.Add(Me.tabOther)
        Me.TabControl1.Controls.Add(Me.tabProduct)
        Me.TabControl1.Location = New System.Drawing.Point(12, 80)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(610, 368)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 3
        'tabGeneral
        Me.tabGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabGeneral.Controls.Add(Me.chbGPSAutoApproved)
        Me.tabGeneral.Controls.Add(Me.Label63)
        Me.tabGeneral.Controls.Add(Me.pnlWH)
        Me.tabGeneral.Controls.Add(Me.lblVan)
        Me.tabGeneral.Controls.Add(Me.pnlVan)
        Me.tabGeneral.Controls.Add(Me.chbNoVan)
        Me.tabGeneral.Controls.Add(Me.chbActive)
        Me.tabGeneral.Controls.Add(Me.chbPriceRequest)
        Me.tabGeneral.Controls.Add(Me.chbUseRePrint)
        Me.tabGeneral.Controls.Add(Me.GroupBox1)
        Me.tabGeneral.Controls.Add(Me.lblBranchCode)
        Me.tabGeneral.Controls.Add(Me.lblCompanyID)
        Me.tabGeneral.Controls.Add(Me.lblManagerNo)
        Me.tabGeneral.Controls.Add(Me.lblCompanyName)
        Me.tabGeneral.Controls.Add(Me.Label47)
        Me.tabGeneral.Controls.Add(Me.chkUseGPS)
        Me.tabGeneral.Controls.Add(Me.lblManagerName)
        Me.tabGeneral.Controls.Add(Me.ComboOrderType)
        Me.tabGeneral.Controls.Add(Me.Label21)
        Me.tabGeneral.Controls.Add(Me.Label6)
        Me.tabGeneral.Controls.Add(Me.Label7)
        Me.tabGeneral.Controls.Add(Me.txtPaymentCode)
        Me.tabGeneral.Controls.Add(Me.lblBranchName)
        Me.tabGeneral.Controls.Add(Me.Label36)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 25)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(602, 339)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        'chbGPSAutoApproved
        Me.chbGPSAutoApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chbGPSAutoApproved.ForeColor = System.Drawing.Color.Red
        Me.chbGPSAutoApproved.Location = New System.Drawing.Point(234, 225)
        Me.chbGPSAutoApproved.Name = "chbGPSAutoApproved"
        Me.chbGPSAutoApproved.Size = New System.Drawing.Size(212, 23)
        Me.chbGPSAutoApproved.TabIndex = 67
        Me.chbGPSAutoApproved.Text = "GPS Auto Approved"
        Me.chbGPSAutoApproved.UseVisualStyleBackColor = True
        'Label63
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(16, 165)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(62, 13)
        Me.Label63.TabIndex = 66
        Me.Label63.Text = "Warehouse"
        'pnlWH
        Me.pnlWH.Controls.Add(Me.lblWHDesc)
        Me.pnlWH.Controls.Add(Me.txtWHCode)
        Me.pnlWH.Controls.Add(Me.btnWHLookup)
        Me.pnlWH.Location = New System.Drawing.Point(109, 159)
        Me.pnlWH.Name = "pnlWH"
        Me.pnlWH.Size = New System.Drawing.Size(340, 26)
        Me.pnlWH.TabIndex = 65
        'lblWHDesc
        Me.lblWHDesc.BackColor = System.Drawing.Color.Pink
        Me.lblWHDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWHDesc.Location = New System.Drawing.Point(89, 3)
        Me.lblWHDesc.Name = "lblWHDesc"
        Me.lblWHDesc.Size = New System.Drawing.Size(220, 20)
        Me.lblWHDesc.TabIndex = 42
        Me.lblWHDesc.Text = "lblWHDesc"
        Me.lblWHDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtWHCode
        Me.txtWHCode.BackColor = System.Drawing.Color.Pink
        Me.txtWHCode.Location = New System.Drawing.Point(3, 3)
        Me.txtWHCode.MaxLength = 6
        Me.txtWHCode.Name = "txtWHCode"
        Me.txtWHCode.Size = New System.Drawing.Size(80, 21)
        Me.txtWHCode.TabIndex = 0
        Me.txtWHCode.Text = "txtWHCode"
        'btnWHLookup
        Me.btnWHLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnWHLookup.ImageIndex = 0
        Me.btnWHLookup.ImageList = Me.ImageList1
        Me.btnWHLookup.Location = New System.Drawing.Point(315, 2)
        Me.btnWHLookup.Name = "btnWHLookup"
        Me.btnWHLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnWHLookup.TabIndex = 1
        Me.btnWHLookup.TabStop = False
        'pnlVan
        Me.pnlVan.Controls.Add(Me.lblVanDesc)
        Me.pnlVan.Controls.Add(Me.txtVanNo)
        Me.pnlVan.Controls.Add(Me.btnVanLookup)
        Me.pnlVan.Location = New System.Drawing.Point(109, 129)
        Me.pnlVan.Name = "pnlVan"
        Me.pnlVan.Size = New System.Drawing.Size(340, 26)
        Me.pnlVan.TabIndex = 64
        'chbNoVan
        Me.chbNoVan.AutoSize = True
        Me.chbNoVan.ForeColor = System.Drawing.Color.Red
        Me.chbNoVan.Location = New System.Drawing.Point(109, 106)
        Me.chbNoVan.Name = "chbNoVan"
        Me.chbNoVan.Size = New System.Drawing.Size(60, 17)
        Me.chbNoVan.TabIndex = 63
        Me.chbNoVan.Text = "No Van"
        Me.chbNoVan.UseVisualStyleBackColor = True
        'chbActive
        Me.chbActive.AutoSize = True
        Me.chbActive.ForeColor = System.Drawing.Color.Red
        Me.chbActive.Location = New System.Drawing.Point(465, 106)
        Me.chbActive.Name = "chbActive"
        Me.chbActive.Size = New System.Drawing.Size(104, 17)
        Me.chbActive.TabIndex = 62
        Me.chbActive.Text = "Active Salesman"
        Me.chbActive.UseVisualStyleBackColor = True
        'chbPriceRequest
        Me.chbPriceRequest.AutoSize = True
        Me.chbPriceRequest.ForeColor = System.Drawing.Color.Red
        Me.chbPriceRequest.Location = New System.Drawing.Point(465, 66)
        Me.chbPriceRequest.Name = "chbPriceRequest"
        Me.chbPriceRequest.Size = New System.Drawing.Size(113, 17)
        Me.chbPriceRequest.TabIndex = 61
        Me.chbPriceRequest.Text = "Use Price Request"
        Me.chbPriceRequest.UseVisualStyleBackColor = True
        'chbUseRePrint
        Me.chbUseRePrint.AutoSize = True
        Me.chbUseRePrint.Location = New System.Drawing.Point(465, 43)
        Me.chbUseRePrint.Name = "chbUseRePrint"
        Me.chbUseRePrint.Size = New System.Drawing.Size(124, 17)
        Me.chbUseRePrint.TabIndex = 60
        Me.chbUseRePrint.Text = "Re-print Slip Allowed"
        Me.chbUseRePrint.UseVisualStyleBackColor = True
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtConfirmPassword)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 251)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 80)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "For PDA"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Confirm Password"
        'txtConfirmPassword
        Me.txtConfirmPassword.BackColor = System.Drawing.SystemColors.Control
        Me.txtConfirmPassword.Location = New System.Drawing.Point(103, 46)
        Me.txtConfirmPassword.MaxLength = 6
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(124, 21)
        Me.txtConfirmPassword.TabIndex = 1
        'lblBranchCode
        Me.lblBranchCode.BackColor = System.Drawing.Color.Pink
        Me.lblBranchCode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBranchCode.Location = New System.Drawing.Point(109, 75)
        Me.lblBranchCode.Name = "lblBranchCode"
        Me.lblBranchCode.Size = New System.Drawing.Size(80, 20)
        Me.lblBranchCode.TabIndex = 59
        Me.lblBranchCode.Text = "lblBranchCode"
        Me.lblBranchCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblCompanyID
        Me.lblCompanyID.BackColor = System.Drawing.Color.Pink
        Me.lblCompanyID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCompanyID.Location = New System.Drawing.Point(109, 48)
        Me.lblCompanyID.Name = "lblCompanyID"
        Me.lblCompanyID.Size = New System.Drawing.Size(80, 20)
        Me.lblCompanyID.TabIndex = 58
        Me.lblCompanyID.Text = "lblCompanyID"
        Me.lblCompanyID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblManagerNo
        Me.lblManagerNo.BackColor = System.Drawing.Color.Pink
        Me.lblManagerNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblManagerNo.Location = New System.Drawing.Point(109, 20)
        Me.lblManagerNo.Name = "lblManagerNo"
        Me.lblManagerNo.Size = New System.Drawing.Size(80, 20)
        Me.lblManagerNo.TabIndex = 57
        Me.lblManagerNo.Text = "lblManagerNo"
        Me.lblManagerNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblCompanyName
        Me.lblCompanyName.BackColor = System.Drawing.Color.Pink
        Me.lblCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCompanyName.Location = New System.Drawing.Point(195, 48)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(250, 20)
        Me.lblCompanyName.TabIndex = 56
        Me.lblCompanyName.Text = "lblCompanyName"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label47
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(12, 52)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(52, 13)
        Me.Label47.TabIndex = 55
        Me.Label47.Text = "Company"
        'tabDocument
        Me.tabDocument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabDocument.Controls.Add(Me.ctxtTransferNo)
        Me.tabDocument.Controls.Add(Me.Label46)
        Me.tabDocument.Controls.Add(Me.Label17)
        Me.tabDocument.Controls.Add(Me.Label23)
        Me.tabDocument.Controls.Add(Me.Label12)
        Me.tabDocument.Controls.Add(Me.ctxtPaymentNo)
        Me.tabDocument.Controls.Add(Me.Label33)
        Me.tabDocument.Controls.Add(Me.Label14)
        Me.tabDocument.Controls.Add(Me.txtCustStockFormat)
        Me.tabDocument.Controls.Add(Me.Label60)
        Me.tabDocument.Controls.Add(Me.Label8)
        Me.tabDocument.Controls.Add(Me.Label11)
        Me.tabDocument.Controls.Add(Me.Label22)
        Me.tabDocument.Controls.Add(Me.ctxtCustStockNo)
        Me.tabDocument.Controls.Add(Me.Label16)
        Me.tabDocument.Controls.Add(Me.txtPaymentFormat)
        Me.tabDocument.Controls.Add(Me.txtTempInvFormat)
        Me.tabDocument.Controls.Add(Me.Label15)
        Me.tabDocument.Controls.Add(Me.Label32)
        Me.tabDocument.Controls.Add(Me.ctxtRefundNo)
        Me.tabDocument.Controls.Add(Me.Label13)
        Me.tabDocument.Controls.Add(Me.ctxtTempInvNo)
        Me.tabDocument.Controls.Add(Me.ctxtCountNo)
        Me.tabDocument.Controls.Add(Me.txtTransferFormat)
        Me.tabDocument.Controls.Add(Me.Label24)
        Me.tabDocument.Controls.Add(Me.txtOrderFormat)
        Me.tabDocument.Controls.Add(Me.Label19)
        Me.tabDocument.Controls.Add(Me.LabelRequestFormat)
        Me.tabDocument.Controls.Add(Me.txtCountFormat)
        Me.tabDocument.Controls.Add(Me.Label34)
        Me.tabDocument.Controls.Add(Me.Label25)
        Me.tabDocument.Controls.Add(Me.Label20)
        Me.tabDocument.Controls.Add(Me.txtRefundFormat)
        Me.tabDocument.Controls.Add(Me.txtReqFormat)
        Me.tabDocument.Controls.Add(Me.Label18)
        Me.tabDocument.Controls.Add(Me.ctxtOrderNo)
        Me.tabDocument.Controls.Add(Me.ctxtPOrderNo)
        Me.tabDocument.Controls.Add(Me.ctxtReqNo)
        Me.tabDocument.Controls.Add(Me.txtPOrderFormat)
        Me.tabDocument.Location = New System.Drawing.Point(4, 25)
        Me.tabDocument.Name = "tabDocument"
        Me.tabDocument.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDocument.Size = New System.Drawing.Size(602, 339)
        Me.tabDocument.TabIndex = 1
        Me.tabDocument.Text = "Document No. 1 "
        Me.tabDocument.UseVisualStyleBackColor = True
        'ctxtTransferNo
        Me.ctxtTransferNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtTransferNo.Location = New System.Drawing.Point(340, 162)
        Me.ctxtTransferNo.MaxLength = 10
        Me.ctxtTransferNo.Name = "ctxtTransferNo"
        Me.ctxtTransferNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtTransferNo.TabIndex = 51
        Me.ctxtTransferNo.Tag = Nothing
        Me.ctxtTransferNo.Value = "MT"
        'Label46
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.ForeColor = System.Drawing.Color.Red
        Me.Label46.Location = New System.Drawing.Point(197, 321)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(272, 13)
        Me.Label46.TabIndex = 50
        Me.Label46.Text = "Example : CCCC-00000 (C = Character, 0 = Number)   "
        'txtCustStockFormat
        Me.txtCustStockFormat.BackColor = System.Drawing.Color.Pink
        Me.txtCustStockFormat.Location = New System.Drawing.Point(200, 243)
        Me.txtCustStockFormat.MaxLength = 12
        Me.txtCustStockFormat.Name = "txtCustStockFormat"
        Me.txtCustStockFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtCustStockFormat.TabIndex = 57
        Me.txtCustStockFormat.Text = format_Default
        'Label60
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(299, 246)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(39, 13)
        Me.Label60.TabIndex = 60
        Me.Label60.Text = "===>"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 246)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 59
        Me.Label11.Text = "Customer Stock"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtCustStockNo
        Me.ctxtCustStockNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtCustStockNo.Location = New System.Drawing.Point(340, 243)
        Me.ctxtCustStockNo.Name = "ctxtCustStockNo"
        Me.ctxtCustStockNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtCustStockNo.TabIndex = 58
        Me.ctxtCustStockNo.Tag = Nothing
        Me.ctxtCustStockNo.Value = "CT"
        'tabDocument2
        Me.tabDocument2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabDocument2.Controls.Add(Me.ctxtBillingTBNo)
        Me.tabDocument2.Controls.Add(Me.Label67)
        Me.tabDocument2.Controls.Add(Me.Label68)
        Me.tabDocument2.Controls.Add(Me.txtBillingTBFormat)
        Me.tabDocument2.Controls.Add(Me.ctxtBillingNo)
        Me.tabDocument2.Controls.Add(Me.Label65)
        Me.tabDocument2.Controls.Add(Me.Label66)
        Me.tabDocument2.Controls.Add(Me.txtBillingFormat)
        Me.tabDocument2.Controls.Add(Me.ctxtPaymentTBNo)
        Me.tabDocument2.Controls.Add(Me.Label10)
        Me.tabDocument2.Controls.Add(Me.Label64)
        Me.tabDocument2.Controls.Add(Me.txtPaymentTBFormat)
        Me.tabDocument2.Controls.Add(Me.pnlNotUse)
        Me.tabDocument2.Controls.Add(Me.ctxtSalesInvoiceNo)
        Me.tabDocument2.Controls.Add(Me.Label70)
        Me.tabDocument2.Controls.Add(Me.ctxtSurveyNo)
        Me.tabDocument2.Controls.Add(Me.txtSalesInvoiceFormat)
        Me.tabDocument2.Controls.Add(Me.Label61)
        Me.tabDocument2.Controls.Add(Me.Label69)
        Me.tabDocument2.Controls.Add(Me.txtSurveyFormat)
        Me.tabDocument2.Controls.Add(Me.Label62)
        Me.tabDocument2.Controls.Add(Me.ctxtReturnTBNo)
        Me.tabDocument2.Controls.Add(Me.ctxtExchangeNo)
        Me.tabDocument2.Controls.Add(Me.ctxtInvoiceTBNo)
        Me.tabDocument2.Controls.Add(Me.ctxtInvCRTBNo)
        Me.tabDocument2.Controls.Add(Me.Label58)
        Me.tabDocument2.Controls.Add(Me.Label59)
        Me.tabDocument2.Controls.Add(Me.Label56)
        Me.tabDocument2.Controls.Add(Me.Label57)
        Me.tabDocument2.Controls.Add(Me.txtExchangeFormat)
        Me.tabDocument2.Controls.Add(Me.Label54)
        Me.tabDocument2.Controls.Add(Me.Label55)
        Me.tabDocument2.Controls.Add(Me.txtReturnTBFormat)
        Me.tabDocument2.Controls.Add(Me.Label52)
        Me.tabDocument2.Controls.Add(Me.txtInvCRTBFormat)
        Me.tabDocument2.Controls.Add(Me.Label53)
        Me.tabDocument2.Controls.Add(Me.Label48)
        Me.tabDocument2.Controls.Add(Me.Label49)
        Me.tabDocument2.Controls.Add(Me.Label50)
        Me.tabDocument2.Controls.Add(Me.txtInvoiceTBFormat)
        Me.tabDocument2.Controls.Add(Me.Label51)
        Me.tabDocument2.Location = New System.Drawing.Point(4, 25)
        Me.tabDocument2.Name = "tabDocument2"
        Me.tabDocument2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDocument2.Size = New System.Drawing.Size(602, 339)
        Me.tabDocument2.TabIndex = 3
        Me.tabDocument2.Text = "Document No. 2"
        Me.tabDocument2.UseVisualStyleBackColor = True
        'ctxtBillingTBNo
        Me.ctxtBillingTBNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtBillingTBNo.Location = New System.Drawing.Point(347, 162)
        Me.ctxtBillingTBNo.Name = "ctxtBillingTBNo"
        Me.ctxtBillingTBNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtBillingTBNo.TabIndex = 77
        Me.ctxtBillingTBNo.Tag = Nothing
        Me.ctxtBillingTBNo.Value = "EX"
        'Label67
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(302, 165)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(39, 13)
        Me.Label67.TabIndex = 76
        Me.Label67.Text = "===>"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label68
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(33, 165)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(88, 13)
        Me.Label68.TabIndex = 75
        Me.Label68.Text = "Temporary Billing"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtBillingTBFormat
        Me.txtBillingTBFormat.BackColor = System.Drawing.Color.Pink
        Me.txtBillingTBFormat.Location = New System.Drawing.Point(200, 162)
        Me.txtBillingTBFormat.MaxLength = 12
        Me.txtBillingTBFormat.Name = "txtBillingTBFormat"
        Me.txtBillingTBFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtBillingTBFormat.TabIndex = 74
        Me.txtBillingTBFormat.Text = format_Default
        'ctxtBillingNo
        Me.ctxtBillingNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtBillingNo.Location = New System.Drawing.Point(347, 135)
        Me.ctxtBillingNo.Name = "ctxtBillingNo"
        Me.ctxtBillingNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtBillingNo.TabIndex = 73
        Me.ctxtBillingNo.Tag = Nothing
        Me.ctxtBillingNo.Value = "EX"
        'Label65
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(302, 138)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(39, 13)
        Me.Label65.TabIndex = 72
        Me.Label65.Text = "===>"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label66
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(33, 138)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(36, 13)
        Me.Label66.TabIndex = 71
        Me.Label66.Text = "Billing "
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtBillingFormat
        Me.txtBillingFormat.BackColor = System.Drawing.Color.Pink
        Me.txtBillingFormat.Location = New System.Drawing.Point(200, 135)
        Me.txtBillingFormat.MaxLength = 12
        Me.txtBillingFormat.Name = "txtBillingFormat"
        Me.txtBillingFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtBillingFormat.TabIndex = 70
        Me.txtBillingFormat.Text = format_Default
        'ctxtPaymentTBNo
        Me.ctxtPaymentTBNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtPaymentTBNo.Location = New System.Drawing.Point(347, 108)
        Me.ctxtPaymentTBNo.Name = "ctxtPaymentTBNo"
        Me.ctxtPaymentTBNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtPaymentTBNo.TabIndex = 69
        Me.ctxtPaymentTBNo.Tag = Nothing
        Me.ctxtPaymentTBNo.Value = "EX"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(302, 111)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(39, 13)
        Me.Label10.TabIndex = 68
        Me.Label10.Text = "===>"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label64
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(33, 111)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(107, 13)
        Me.Label64.TabIndex = 67
        Me.Label64.Text = "Temporary Payment "
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtPaymentTBFormat
        Me.txtPaymentTBFormat.BackColor = System.Drawing.Color.Pink
        Me.txtPaymentTBFormat.Location = New System.Drawing.Point(200, 108)
        Me.txtPaymentTBFormat.MaxLength = 12
        Me.txtPaymentTBFormat.Name = "txtPaymentTBFormat"
        Me.txtPaymentTBFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtPaymentTBFormat.TabIndex = 66
        Me.txtPaymentTBFormat.Text = format_Default
        'pnlNotUse
        Me.pnlNotUse.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlNotUse.Controls.Add(Me.Label9)
        Me.pnlNotUse.Controls.Add(Me.ctxtBuyBottleNo)
        Me.pnlNotUse.Controls.Add(Me.Label30)
        Me.pnlNotUse.Controls.Add(Me.Label3)
        Me.pnlNotUse.Controls.Add(Me.txtCaseRefundFormat)
        Me.pnlNotUse.Controls.Add(Me.ctxtRewardNo)
        Me.pnlNotUse.Controls.Add(Me.Label31)
        Me.pnlNotUse.Controls.Add(Me.Label27)
        Me.pnlNotUse.Controls.Add(Me.ctxtCaseRefundNo)
        Me.pnlNotUse.Controls.Add(Me.Label28)
        Me.pnlNotUse.Controls.Add(Me.txtBuyBottleFormat)
        Me.pnlNotUse.Controls.Add(Me.txtCaseInsuranceFormat)
        Me.pnlNotUse.Controls.Add(Me.Label29)
        Me.pnlNotUse.Controls.Add(Me.Label26)
        Me.pnlNotUse.Controls.Add(Me.ctxtCaseInsuranceNo)
        Me.pnlNotUse.Controls.Add(Me.txtRewardFormat)
        Me.pnlNotUse.Enabled = False
        Me.pnlNotUse.Location = New System.Drawing.Point(481, 27)
        Me.pnlNotUse.Name = "pnlNotUse"
        Me.pnlNotUse.Size = New System.Drawing.Size(200, 129)
        Me.pnlNotUse.TabIndex = 65
        Me.pnlNotUse.Visible = False
        'ctxtSalesInvoiceNo
        Me.ctxtSalesInvoiceNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtSalesInvoiceNo.Location = New System.Drawing.Point(347, 243)
        Me.ctxtSalesInvoiceNo.Name = "ctxtSalesInvoiceNo"
        Me.ctxtSalesInvoiceNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtSalesInvoiceNo.TabIndex = 62
        Me.ctxtSalesInvoiceNo.Tag = Nothing
        Me.ctxtSalesInvoiceNo.Value = "CT"
        'Label70
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(33, 247)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(70, 13)
        Me.Label70.TabIndex = 63
        Me.Label70.Text = "Sales Invoice"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtSurveyNo
        Me.ctxtSurveyNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtSurveyNo.Location = New System.Drawing.Point(347, 216)
        Me.ctxtSurveyNo.Name = "ctxtSurveyNo"
        Me.ctxtSurveyNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtSurveyNo.TabIndex = 62
        Me.ctxtSurveyNo.Tag = Nothing
        Me.ctxtSurveyNo.Value = "CT"
        'txtSalesInvoiceFormat
        Me.txtSalesInvoiceFormat.BackColor = System.Drawing.Color.Pink
        Me.txtSalesInvoiceFormat.Location = New System.Drawing.Point(200, 243)
        Me.txtSalesInvoiceFormat.MaxLength = 12
        Me.txtSalesInvoiceFormat.Name = "txtSalesInvoiceFormat"
        Me.txtSalesInvoiceFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtSalesInvoiceFormat.TabIndex = 61
        Me.txtSalesInvoiceFormat.Text = format_Default
        'Label61
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(33, 220)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(41, 13)
        Me.Label61.TabIndex = 63
        Me.Label61.Text = "Survey"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label69
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(302, 246)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(39, 13)
        Me.Label69.TabIndex = 64
        Me.Label69.Text = "===>"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtSurveyFormat
        Me.txtSurveyFormat.BackColor = System.Drawing.Color.Pink
        Me.txtSurveyFormat.Location = New System.Drawing.Point(200, 216)
        Me.txtSurveyFormat.MaxLength = 12
        Me.txtSurveyFormat.Name = "txtSurveyFormat"
        Me.txtSurveyFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtSurveyFormat.TabIndex = 61
        Me.txtSurveyFormat.Text = format_Default
        'Label62
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(302, 219)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(39, 13)
        Me.Label62.TabIndex = 64
        Me.Label62.Text = "===>"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'ctxtReturnTBNo
        Me.ctxtReturnTBNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtReturnTBNo.Location = New System.Drawing.Point(347, 81)
        Me.ctxtReturnTBNo.Name = "ctxtReturnTBNo"
        Me.ctxtReturnTBNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtReturnTBNo.TabIndex = 55
        Me.ctxtReturnTBNo.Tag = Nothing
        Me.ctxtReturnTBNo.Value = "TT"
        'ctxtExchangeNo
        Me.ctxtExchangeNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtExchangeNo.Location = New System.Drawing.Point(347, 189)
        Me.ctxtExchangeNo.Name = "ctxtExchangeNo"
        Me.ctxtExchangeNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtExchangeNo.TabIndex = 56
        Me.ctxtExchangeNo.Tag = Nothing
        Me.ctxtExchangeNo.Value = "EX"
        'ctxtInvoiceTBNo
        Me.ctxtInvoiceTBNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtInvoiceTBNo.Location = New System.Drawing.Point(347, 27)
        Me.ctxtInvoiceTBNo.MaxLength = 10
        Me.ctxtInvoiceTBNo.Name = "ctxtInvoiceTBNo"
        Me.ctxtInvoiceTBNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtInvoiceTBNo.TabIndex = 53
        Me.ctxtInvoiceTBNo.Tag = Nothing
        Me.ctxtInvoiceTBNo.Value = "TV"
        'ctxtInvCRTBNo
        Me.ctxtInvCRTBNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtInvCRTBNo.Location = New System.Drawing.Point(347, 54)
        Me.ctxtInvCRTBNo.Name = "ctxtInvCRTBNo"
        Me.ctxtInvCRTBNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtInvCRTBNo.TabIndex = 54
        Me.ctxtInvCRTBNo.Tag = Nothing
        Me.ctxtInvCRTBNo.Value = "TR"
        'Label58
        Me.Label58.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label58.AutoSize = True
        Me.Label58.ForeColor = System.Drawing.Color.Red
        Me.Label58.Location = New System.Drawing.Point(197, 321)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(128, 13)
        Me.Label58.TabIndex = 52
        Me.Label58.Text = "* Example : CCCC-00000"
        'Label59
        Me.Label59.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label59.AutoSize = True
        Me.Label59.ForeColor = System.Drawing.Color.Red
        Me.Label59.Location = New System.Drawing.Point(331, 321)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(152, 13)
        Me.Label59.TabIndex = 51
        Me.Label59.Text = "* C = Character   0 = Numeric"
        'Label56
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(302, 192)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(39, 13)
        Me.Label56.TabIndex = 44
        Me.Label56.Text = "===>"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label57
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(33, 192)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(73, 13)
        Me.Label57.TabIndex = 43
        Me.Label57.Text = "Exchange Slip"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtExchangeFormat
        Me.txtExchangeFormat.BackColor = System.Drawing.Color.Pink
        Me.txtExchangeFormat.Location = New System.Drawing.Point(200, 189)
        Me.txtExchangeFormat.MaxLength = 12
        Me.txtExchangeFormat.Name = "txtExchangeFormat"
        Me.txtExchangeFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtExchangeFormat.TabIndex = 7
        Me.txtExchangeFormat.Text = format_Default
        'Label54
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(302, 84)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(39, 13)
        Me.Label54.TabIndex = 40
        Me.Label54.Text = "===>"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label55
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(33, 84)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(155, 13)
        Me.Label55.TabIndex = 39
        Me.Label55.Text = "Goods Returned Temporary Bill"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtReturnTBFormat
        Me.txtReturnTBFormat.BackColor = System.Drawing.Color.Pink
        Me.txtReturnTBFormat.Location = New System.Drawing.Point(200, 81)
        Me.txtReturnTBFormat.MaxLength = 12
        Me.txtReturnTBFormat.Name = "txtReturnTBFormat"
        Me.txtReturnTBFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtReturnTBFormat.TabIndex = 5
        Me.txtReturnTBFormat.Text = format_Default
        'Label52
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(302, 57)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(39, 13)
        Me.Label52.TabIndex = 36
        Me.Label52.Text = "===>"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtInvCRTBFormat
        Me.txtInvCRTBFormat.BackColor = System.Drawing.Color.Pink
        Me.txtInvCRTBFormat.Location = New System.Drawing.Point(200, 54)
        Me.txtInvCRTBFormat.MaxLength = 12
        Me.txtInvCRTBFormat.Name = "txtInvCRTBFormat"
        Me.txtInvCRTBFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtInvCRTBFormat.TabIndex = 2
        Me.txtInvCRTBFormat.Text = format_Default
        'Label53
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(33, 57)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(114, 13)
        Me.Label53.TabIndex = 35
        Me.Label53.Text = "Temporary Bill (Credit)"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label48
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label48.Location = New System.Drawing.Point(200, 5)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(96, 16)
        Me.Label48.TabIndex = 6
        Me.Label48.Text = "Format"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label49
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(302, 30)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(39, 13)
        Me.Label49.TabIndex = 10
        Me.Label49.Text = "===>"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label50
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label50.Location = New System.Drawing.Point(317, 5)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(171, 19)
        Me.Label50.TabIndex = 8
        Me.Label50.Text = "Current Running Number "
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'txtInvoiceTBFormat
        Me.txtInvoiceTBFormat.BackColor = System.Drawing.Color.Pink
        Me.txtInvoiceTBFormat.Location = New System.Drawing.Point(200, 27)
        Me.txtInvoiceTBFormat.MaxLength = 12
        Me.txtInvoiceTBFormat.Name = "txtInvoiceTBFormat"
        Me.txtInvoiceTBFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtInvoiceTBFormat.TabIndex = 0
        Me.txtInvoiceTBFormat.Text = format_Default
        'Label51
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(33, 30)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(109, 13)
        Me.Label51.TabIndex = 9
        Me.Label51.Text = "Temporary Bill (Cash)"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'tabOther
        Me.tabOther.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabOther.Controls.Add(Me.GroupBox3)
        Me.tabOther.Controls.Add(Me.chkGroupDisc)
        Me.tabOther.Controls.Add(Me.chkItemDisc)
        Me.tabOther.Location = New System.Drawing.Point(4, 25)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Size = New System.Drawing.Size(602, 339)
        Me.tabOther.TabIndex = 2
        Me.tabOther.Text = "Others"
        Me.tabOther.UseVisualStyleBackColor = True
        'tabProduct
        Me.tabProduct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabProduct.Controls.Add(Me.Label2)
        Me.tabProduct.Controls.Add(Me.cboProductGroup)
        Me.tabProduct.Location = New System.Drawing.Point(4, 25)
        Me.tabProduct.Name = "tabProduct"
        Me.tabProduct.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProduct.Size = New System.Drawing.Size(602, 339)
        Me.tabProduct.TabIndex = 4
        Me.tabProduct.Text = "Product"
        Me.tabProduct.UseVisualStyleBackColor = True
        'Label2
        Me.Label2.Location = New System.Drawing.Point(12, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Product Group :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'cboProductGroup
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(15, 44)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(400, 21)
        Me.cboProductGroup.TabIndex = 0
        'TextBox2
        Me.TextBox2.Location = New System.Drawing.Point(109, 215)
        Me.TextBox2.MaxLength = 6
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox2.Size = New System.Drawing.Size(124, 20)
        Me.TextBox2.TabIndex = 53
        'Label35
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 218)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(91, 13)
        Me.Label35.TabIndex = 54
        Me.Label35.Text = "Confirm Password"
        'TextBox3
        Me.TextBox3.Location = New System.Drawing.Point(109, 189)
        Me.TextBox3.MaxLength = 6
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox3.Size = New System.Drawing.Size(124, 20)
        Me.TextBox3.TabIndex = 51
        'CheckBox1
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(484, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox1.TabIndex = 44
        Me.CheckBox1.Text = "Use GPS"
        Me.CheckBox1.UseVisualStyleBackColor = True
        'Label37
        Me.Label37.BackColor = System.Drawing.SystemColors.Control
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Location = New System.Drawing.Point(109, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(292, 20)
        Me.Label37.TabIndex = 40
        Me.Label37.Text = "lbManagerName"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'ComboBox1
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"VS", "OB"})
        Me.ComboBox1.Location = New System.Drawing.Point(327, 143)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(74, 21)
        Me.ComboBox1.TabIndex = 46
        Me.ComboBox1.Visible = False
        'Label38
        Me.Label38.AutoSize = True
        Me.Label38.Enabled = False
        Me.Label38.Location = New System.Drawing.Point(260, 146)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(60, 13)
        Me.Label38.TabIndex = 45
        Me.Label38.Text = "Sales Type"
        Me.Label38.Visible = False
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(12, 192)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 13)
        Me.Label39.TabIndex = 52
        Me.Label39.Text = "Password"
        'Label40
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(12, 24)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(49, 13)
        Me.Label40.TabIndex = 39
        Me.Label40.Text = "Manager"
        'Label41
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(12, 146)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(76, 13)
        Me.Label41.TabIndex = 37
        Me.Label41.Text = "Payment Code"
        'TextBox4
        Me.TextBox4.Location = New System.Drawing.Point(109, 143)
        Me.TextBox4.MaxLength = 20
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(124, 20)
        Me.TextBox4.TabIndex = 33
        Me.TextBox4.Text = "txtPaymentCode"
        'Label42
        Me.Label42.BackColor = System.Drawing.SystemColors.Control
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label42.Location = New System.Drawing.Point(109, 93)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(292, 20)
        Me.Label42.TabIndex = 49
        Me.Label42.Text = "lblBranchName"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Button1
        Me.Button1.ImageIndex = 0
        Me.Button1.ImageList = Me.ImageList1
        Me.Button1.Location = New System.Drawing.Point(407, 115)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 22)
        Me.Button1.TabIndex = 38
        Me.Button1.TabStop = False
        'Label43
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(12, 97)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(41, 13)
        Me.Label43.TabIndex = 48
        Me.Label43.Text = "Branch"
        'Label44
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(12, 121)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(26, 13)
        Me.Label44.TabIndex = 41
        Me.Label44.Text = "Van"
        'TextBox5
        Me.TextBox5.Location = New System.Drawing.Point(109, 117)
        Me.TextBox5.MaxLength = 6
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(72, 20)
        Me.TextBox5.TabIndex = 36
        Me.TextBox5.Text = "txtVanNo"
        'Label45
        Me.Label45.BackColor = System.Drawing.SystemColors.Control
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label45.Location = New System.Drawing.Point(187, 117)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(214, 20)
        Me.Label45.TabIndex = 42
        Me.Label45.Text = "lbVanDesc"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'btnBrowseSales
        Me.btnBrowseSales.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowseSales.Location = New System.Drawing.Point(468, 36)
        Me.btnBrowseSales.Name = "btnBrowseSales"
        Me.btnBrowseSales.Size = New System.Drawing.Size(120, 30)
        Me.btnBrowseSales.TabIndex = 2
        Me.btnBrowseSales.Text = "Browse Salesman"
        Me.btnBrowseSales.UseVisualStyleBackColor = True
        'XpCaption1
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.DarkGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.LimeGreen
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(634, 30)
        Me.XpCaption1.TabIndex = 30
        Me.XpCaption1.Text = "Salesman"
        'frmEntrySales_new
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 496)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.btnBrowseSales)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblSalesName)
        Me.Controls.Add(Me.txtSalesNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntrySales_new"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.ctxtTempInvNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtCaseRefundNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtOrderNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtReqNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtCaseInsuranceNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtPOrderNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtRewardNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtBuyBottleNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtCountNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtRefundNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtPaymentNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.pnlWH.ResumeLayout(False)
        Me.pnlWH.PerformLayout()
        Me.pnlVan.ResumeLayout(False)
        Me.pnlVan.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabDocument.ResumeLayout(False)
        Me.tabDocument.PerformLayout()
        CType(Me.ctxtTransferNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtCustStockNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDocument2.ResumeLayout(False)
        Me.tabDocument2.PerformLayout()
        CType(Me.ctxtBillingTBNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtBillingNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtPaymentTBNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNotUse.ResumeLayout(False)
        Me.pnlNotUse.PerformLayout()
        CType(Me.ctxtSalesInvoiceNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtSurveyNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtReturnTBNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtExchangeNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtInvoiceTBNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtInvCRTBNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOther.ResumeLayout(False)
        Me.tabProduct.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
