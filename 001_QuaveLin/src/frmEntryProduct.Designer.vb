<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryProduct
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntryProduct))
        Me.pnlProduct = New System.Windows.Forms.Panel()
        Me.txtUnitName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gbVATPer1 = New System.Windows.Forms.GroupBox()
        Me.txtTaxPrice = New System.Windows.Forms.TextBox()
        Me.chbTaxPrice = New System.Windows.Forms.CheckBox()
        Me.chbMustSell = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.chkMix = New System.Windows.Forms.CheckBox()
        Me.chkIsFree = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtVolume = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtPoint = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkNoDisc = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtWeight = New System.Windows.Forms.TextBox()
        Me.chkIsCase = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.LabelBarcode = New System.Windows.Forms.Label()
        Me.chkVat = New System.Windows.Forms.CheckBox()
        Me.chkCancel = New System.Windows.Forms.CheckBox()
        Me.txtPackSize = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnCategoryLookup = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lbCategoryDesc = New System.Windows.Forms.Label()
        Me.txtCategory = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnClassLookup = New System.Windows.Forms.Button()
        Me.lbClassDesc = New System.Windows.Forms.Label()
        Me.txtClass = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbSuperSKU = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSuperSKU = New System.Windows.Forms.TextBox()
        Me.btnLookupSuperSKU = New System.Windows.Forms.Button()
        Me.lblSuperSKUDesc = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBoxUnit = New System.Windows.Forms.GroupBox()
        Me.txtBarcodeUnitOfIItem = New System.Windows.Forms.TextBox()
        Me.LabelBarcodeUnitOfItem = New System.Windows.Forms.Label()
        Me.chbUnitOrder = New System.Windows.Forms.CheckBox()
        Me.chbUnitDefault = New System.Windows.Forms.CheckBox()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.txtPurchasePrice = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtUnitPrice = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtUnitFactor = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.UnitGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.ComboUnit = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnApproved = New System.Windows.Forms.Button()
        Me.xcpName = New SteepValley.Windows.Forms.XPCaption()
        Me.pnlPicture = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.btnClear2 = New System.Windows.Forms.Button()
        Me.btnClear1 = New System.Windows.Forms.Button()
        Me.picProduct2 = New System.Windows.Forms.PictureBox()
        Me.picProduct1 = New System.Windows.Forms.PictureBox()
        Me.pnlProduct.SuspendLayout()
        Me.gbVATPer1.SuspendLayout()
        Me.gbSuperSKU.SuspendLayout()
        Me.GroupBoxUnit.SuspendLayout()
        CType(Me.UnitGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPicture.SuspendLayout()
        CType(Me.picProduct2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picProduct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlProduct
        '
        Me.pnlProduct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProduct.Controls.Add(Me.txtUnitName)
        Me.pnlProduct.Controls.Add(Me.Label6)
        Me.pnlProduct.Controls.Add(Me.gbVATPer1)
        Me.pnlProduct.Controls.Add(Me.chbMustSell)
        Me.pnlProduct.Controls.Add(Me.Label29)
        Me.pnlProduct.Controls.Add(Me.Label28)
        Me.pnlProduct.Controls.Add(Me.Label27)
        Me.pnlProduct.Controls.Add(Me.Label26)
        Me.pnlProduct.Controls.Add(Me.Label25)
        Me.pnlProduct.Controls.Add(Me.chkMix)
        Me.pnlProduct.Controls.Add(Me.chkIsFree)
        Me.pnlProduct.Controls.Add(Me.Label23)
        Me.pnlProduct.Controls.Add(Me.txtVolume)
        Me.pnlProduct.Controls.Add(Me.Label21)
        Me.pnlProduct.Controls.Add(Me.txtPoint)
        Me.pnlProduct.Controls.Add(Me.Label20)
        Me.pnlProduct.Controls.Add(Me.chkNoDisc)
        Me.pnlProduct.Controls.Add(Me.Label17)
        Me.pnlProduct.Controls.Add(Me.cboStatus)
        Me.pnlProduct.Controls.Add(Me.txtHeight)
        Me.pnlProduct.Controls.Add(Me.txtLength)
        Me.pnlProduct.Controls.Add(Me.txtWidth)
        Me.pnlProduct.Controls.Add(Me.Label13)
        Me.pnlProduct.Controls.Add(Me.Label12)
        Me.pnlProduct.Controls.Add(Me.Label9)
        Me.pnlProduct.Controls.Add(Me.txtWeight)
        Me.pnlProduct.Controls.Add(Me.chkIsCase)
        Me.pnlProduct.Controls.Add(Me.Label8)
        Me.pnlProduct.Controls.Add(Me.txtBarcode)
        Me.pnlProduct.Controls.Add(Me.LabelBarcode)
        Me.pnlProduct.Controls.Add(Me.chkVat)
        Me.pnlProduct.Controls.Add(Me.chkCancel)
        Me.pnlProduct.Controls.Add(Me.txtPackSize)
        Me.pnlProduct.Controls.Add(Me.Label7)
        Me.pnlProduct.Controls.Add(Me.btnCategoryLookup)
        Me.pnlProduct.Controls.Add(Me.lbCategoryDesc)
        Me.pnlProduct.Controls.Add(Me.txtCategory)
        Me.pnlProduct.Controls.Add(Me.Label2)
        Me.pnlProduct.Controls.Add(Me.btnClassLookup)
        Me.pnlProduct.Controls.Add(Me.lbClassDesc)
        Me.pnlProduct.Controls.Add(Me.txtClass)
        Me.pnlProduct.Controls.Add(Me.Label3)
        Me.pnlProduct.Controls.Add(Me.txtDesc)
        Me.pnlProduct.Controls.Add(Me.txtCode)
        Me.pnlProduct.Controls.Add(Me.Label4)
        Me.pnlProduct.Controls.Add(Me.Label5)
        Me.pnlProduct.Controls.Add(Me.gbSuperSKU)
        Me.pnlProduct.Location = New System.Drawing.Point(12, 36)
        Me.pnlProduct.Name = "pnlProduct"
        Me.pnlProduct.Size = New System.Drawing.Size(413, 487)
        Me.pnlProduct.TabIndex = 0
        '
        'txtUnitName
        '
        Me.txtUnitName.BackColor = System.Drawing.Color.White
        Me.txtUnitName.Location = New System.Drawing.Point(95, 64)
        Me.txtUnitName.MaxLength = 50
        Me.txtUnitName.Name = "txtUnitName"
        Me.txtUnitName.Size = New System.Drawing.Size(305, 21)
        Me.txtUnitName.TabIndex = 61
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Location = New System.Drawing.Point(21, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "Short Name :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbVATPer1
        '
        Me.gbVATPer1.Controls.Add(Me.txtTaxPrice)
        Me.gbVATPer1.Controls.Add(Me.chbTaxPrice)
        Me.gbVATPer1.Location = New System.Drawing.Point(88, 430)
        Me.gbVATPer1.Name = "gbVATPer1"
        Me.gbVATPer1.Size = New System.Drawing.Size(200, 50)
        Me.gbVATPer1.TabIndex = 59
        Me.gbVATPer1.TabStop = False
        '
        'txtTaxPrice
        '
        Me.txtTaxPrice.Location = New System.Drawing.Point(126, 18)
        Me.txtTaxPrice.Name = "txtTaxPrice"
        Me.txtTaxPrice.Size = New System.Drawing.Size(60, 21)
        Me.txtTaxPrice.TabIndex = 59
        '
        'chbTaxPrice
        '
        Me.chbTaxPrice.AutoSize = True
        Me.chbTaxPrice.Location = New System.Drawing.Point(6, 20)
        Me.chbTaxPrice.Name = "chbTaxPrice"
        Me.chbTaxPrice.Size = New System.Drawing.Size(116, 17)
        Me.chbTaxPrice.TabIndex = 58
        Me.chbTaxPrice.Text = "Price of Excise Tax"
        Me.chbTaxPrice.UseVisualStyleBackColor = True
        '
        'chbMustSell
        '
        Me.chbMustSell.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chbMustSell.ForeColor = System.Drawing.Color.Red
        Me.chbMustSell.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chbMustSell.Location = New System.Drawing.Point(95, 406)
        Me.chbMustSell.Name = "chbMustSell"
        Me.chbMustSell.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbMustSell.Size = New System.Drawing.Size(120, 20)
        Me.chbMustSell.TabIndex = 53
        Me.chbMustSell.Text = "Must-Sell Product"
        Me.chbMustSell.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(191, 271)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(23, 13)
        Me.Label29.TabIndex = 52
        Me.Label29.Text = "Kg."
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(348, 217)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(20, 13)
        Me.Label28.TabIndex = 51
        Me.Label28.Text = "cm"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(255, 217)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(20, 13)
        Me.Label27.TabIndex = 50
        Me.Label27.Text = "cm"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(162, 217)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(20, 13)
        Me.Label26.TabIndex = 49
        Me.Label26.Text = "cm"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(165, 298)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(83, 13)
        Me.Label25.TabIndex = 48
        Me.Label25.Text = "Per Default Unit"
        '
        'chkMix
        '
        Me.chkMix.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMix.Enabled = False
        Me.chkMix.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkMix.Location = New System.Drawing.Point(240, 406)
        Me.chkMix.Name = "chkMix"
        Me.chkMix.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkMix.Size = New System.Drawing.Size(100, 20)
        Me.chkMix.TabIndex = 47
        Me.chkMix.Text = "Mix Item"
        Me.chkMix.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkIsFree
        '
        Me.chkIsFree.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsFree.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkIsFree.Location = New System.Drawing.Point(240, 354)
        Me.chkIsFree.Name = "chkIsFree"
        Me.chkIsFree.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIsFree.Size = New System.Drawing.Size(100, 20)
        Me.chkIsFree.TabIndex = 41
        Me.chkIsFree.Text = "Is Free"
        Me.chkIsFree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(162, 244)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 13)
        Me.Label23.TabIndex = 34
        Me.Label23.Text = "m^3"
        '
        'txtVolume
        '
        Me.txtVolume.Location = New System.Drawing.Point(95, 241)
        Me.txtVolume.MaxLength = 10
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(64, 21)
        Me.txtVolume.TabIndex = 33
        Me.txtVolume.Text = "txtVolume"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(21, 242)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(70, 16)
        Me.Label21.TabIndex = 32
        Me.Label21.Text = "Volume :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPoint
        '
        Me.txtPoint.Location = New System.Drawing.Point(95, 295)
        Me.txtPoint.MaxLength = 8
        Me.txtPoint.Name = "txtPoint"
        Me.txtPoint.Size = New System.Drawing.Size(64, 21)
        Me.txtPoint.TabIndex = 37
        Me.txtPoint.Text = "txtPoint"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(24, 296)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 16)
        Me.Label20.TabIndex = 36
        Me.Label20.Text = "Point :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkNoDisc
        '
        Me.chkNoDisc.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNoDisc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkNoDisc.Location = New System.Drawing.Point(95, 380)
        Me.chkNoDisc.Name = "chkNoDisc"
        Me.chkNoDisc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkNoDisc.Size = New System.Drawing.Size(120, 20)
        Me.chkNoDisc.TabIndex = 43
        Me.chkNoDisc.Text = "Not for Bill Discount"
        Me.chkNoDisc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(21, 324)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 13)
        Me.Label17.TabIndex = 44
        Me.Label17.Text = "Status :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboStatus
        '
        Me.cboStatus.Location = New System.Drawing.Point(95, 321)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(120, 21)
        Me.cboStatus.TabIndex = 45
        Me.cboStatus.Text = "cboStatus"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(281, 214)
        Me.txtHeight.MaxLength = 8
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(64, 21)
        Me.txtHeight.TabIndex = 29
        Me.txtHeight.Text = "txtHeight"
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(188, 214)
        Me.txtLength.MaxLength = 8
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(64, 21)
        Me.txtLength.TabIndex = 27
        Me.txtLength.Text = "txtLong"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(95, 214)
        Me.txtWidth.MaxLength = 8
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(64, 21)
        Me.txtWidth.TabIndex = 25
        Me.txtWidth.Text = "txtWidth"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(283, 198)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Height"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(190, 198)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Length"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(97, 198)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Width"
        '
        'txtWeight
        '
        Me.txtWeight.Location = New System.Drawing.Point(95, 268)
        Me.txtWeight.MaxLength = 10
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(93, 21)
        Me.txtWeight.TabIndex = 23
        Me.txtWeight.Text = "txtWeight"
        '
        'chkIsCase
        '
        Me.chkIsCase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsCase.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkIsCase.Location = New System.Drawing.Point(240, 380)
        Me.chkIsCase.Name = "chkIsCase"
        Me.chkIsCase.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIsCase.Size = New System.Drawing.Size(100, 20)
        Me.chkIsCase.TabIndex = 42
        Me.chkIsCase.Text = "Is Case"
        Me.chkIsCase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(21, 269)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 16)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Weight :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBarcode
        '
        Me.txtBarcode.Location = New System.Drawing.Point(280, 14)
        Me.txtBarcode.MaxLength = 16
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(120, 21)
        Me.txtBarcode.TabIndex = 3
        Me.txtBarcode.Text = "txtBarcode"
        '
        'LabelBarcode
        '
        Me.LabelBarcode.Location = New System.Drawing.Point(213, 15)
        Me.LabelBarcode.Name = "LabelBarcode"
        Me.LabelBarcode.Size = New System.Drawing.Size(61, 16)
        Me.LabelBarcode.TabIndex = 2
        Me.LabelBarcode.Text = "Barcode :"
        Me.LabelBarcode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkVat
        '
        Me.chkVat.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkVat.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkVat.Location = New System.Drawing.Point(95, 354)
        Me.chkVat.Name = "chkVat"
        Me.chkVat.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkVat.Size = New System.Drawing.Size(120, 20)
        Me.chkVat.TabIndex = 40
        Me.chkVat.Text = "VAT"
        Me.chkVat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkCancel
        '
        Me.chkCancel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCancel.Enabled = False
        Me.chkCancel.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCancel.Location = New System.Drawing.Point(221, 319)
        Me.chkCancel.Name = "chkCancel"
        Me.chkCancel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCancel.Size = New System.Drawing.Size(100, 24)
        Me.chkCancel.TabIndex = 46
        Me.chkCancel.Text = "Holding"
        Me.chkCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCancel.Visible = False
        '
        'txtPackSize
        '
        Me.txtPackSize.Enabled = False
        Me.txtPackSize.Location = New System.Drawing.Point(351, 295)
        Me.txtPackSize.MaxLength = 4
        Me.txtPackSize.Name = "txtPackSize"
        Me.txtPackSize.Size = New System.Drawing.Size(48, 21)
        Me.txtPackSize.TabIndex = 39
        Me.txtPackSize.Text = "txtPackSize"
        Me.txtPackSize.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Location = New System.Drawing.Point(268, 298)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "StockCard Ref."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.Visible = False
        '
        'btnCategoryLookup
        '
        Me.btnCategoryLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCategoryLookup.ImageIndex = 0
        Me.btnCategoryLookup.ImageList = Me.ImageList1
        Me.btnCategoryLookup.Location = New System.Drawing.Point(377, 114)
        Me.btnCategoryLookup.Name = "btnCategoryLookup"
        Me.btnCategoryLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnCategoryLookup.TabIndex = 13
        Me.btnCategoryLookup.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'lbCategoryDesc
        '
        Me.lbCategoryDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lbCategoryDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCategoryDesc.Location = New System.Drawing.Point(162, 115)
        Me.lbCategoryDesc.Name = "lbCategoryDesc"
        Me.lbCategoryDesc.Size = New System.Drawing.Size(209, 20)
        Me.lbCategoryDesc.TabIndex = 12
        Me.lbCategoryDesc.Text = "lbCategoryDesc"
        Me.lbCategoryDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCategory
        '
        Me.txtCategory.BackColor = System.Drawing.Color.Pink
        Me.txtCategory.Location = New System.Drawing.Point(95, 115)
        Me.txtCategory.MaxLength = 10
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(64, 21)
        Me.txtCategory.TabIndex = 11
        Me.txtCategory.Text = "txtCategory"
        '
        'Label2
        '
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(15, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Category :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClassLookup
        '
        Me.btnClassLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClassLookup.ImageIndex = 0
        Me.btnClassLookup.ImageList = Me.ImageList1
        Me.btnClassLookup.Location = New System.Drawing.Point(377, 88)
        Me.btnClassLookup.Name = "btnClassLookup"
        Me.btnClassLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnClassLookup.TabIndex = 9
        Me.btnClassLookup.TabStop = False
        '
        'lbClassDesc
        '
        Me.lbClassDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lbClassDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbClassDesc.Location = New System.Drawing.Point(162, 89)
        Me.lbClassDesc.Name = "lbClassDesc"
        Me.lbClassDesc.Size = New System.Drawing.Size(209, 20)
        Me.lbClassDesc.TabIndex = 8
        Me.lbClassDesc.Text = "lbClassDesc"
        Me.lbClassDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClass
        '
        Me.txtClass.BackColor = System.Drawing.Color.Pink
        Me.txtClass.Location = New System.Drawing.Point(95, 89)
        Me.txtClass.MaxLength = 10
        Me.txtClass.Name = "txtClass"
        Me.txtClass.Size = New System.Drawing.Size(64, 21)
        Me.txtClass.TabIndex = 7
        Me.txtClass.Text = "txtClass"
        '
        'Label3
        '
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Location = New System.Drawing.Point(18, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Class :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDesc
        '
        Me.txtDesc.BackColor = System.Drawing.Color.Pink
        Me.txtDesc.Location = New System.Drawing.Point(95, 39)
        Me.txtDesc.MaxLength = 60
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(305, 21)
        Me.txtDesc.TabIndex = 5
        Me.txtDesc.Text = "txtDesc"
        '
        'txtCode
        '
        Me.txtCode.BackColor = System.Drawing.Color.Pink
        Me.txtCode.Location = New System.Drawing.Point(95, 14)
        Me.txtCode.MaxLength = 16
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(112, 21)
        Me.txtCode.TabIndex = 1
        Me.txtCode.Text = "txtCode"
        '
        'Label4
        '
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Location = New System.Drawing.Point(15, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Description :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Location = New System.Drawing.Point(15, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Item Code :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbSuperSKU
        '
        Me.gbSuperSKU.Controls.Add(Me.Label1)
        Me.gbSuperSKU.Controls.Add(Me.txtSuperSKU)
        Me.gbSuperSKU.Controls.Add(Me.btnLookupSuperSKU)
        Me.gbSuperSKU.Controls.Add(Me.lblSuperSKUDesc)
        Me.gbSuperSKU.Location = New System.Drawing.Point(3, 136)
        Me.gbSuperSKU.Name = "gbSuperSKU"
        Me.gbSuperSKU.Size = New System.Drawing.Size(405, 60)
        Me.gbSuperSKU.TabIndex = 62
        Me.gbSuperSKU.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(27, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 16)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "SuperSKU :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSuperSKU
        '
        Me.txtSuperSKU.BackColor = System.Drawing.SystemColors.Window
        Me.txtSuperSKU.Enabled = False
        Me.txtSuperSKU.Location = New System.Drawing.Point(92, 11)
        Me.txtSuperSKU.MaxLength = 16
        Me.txtSuperSKU.Name = "txtSuperSKU"
        Me.txtSuperSKU.Size = New System.Drawing.Size(120, 21)
        Me.txtSuperSKU.TabIndex = 55
        Me.txtSuperSKU.Text = "txtSuperSKU"
        '
        'btnLookupSuperSKU
        '
        Me.btnLookupSuperSKU.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupSuperSKU.ImageIndex = 0
        Me.btnLookupSuperSKU.ImageList = Me.ImageList1
        Me.btnLookupSuperSKU.Location = New System.Drawing.Point(218, 10)
        Me.btnLookupSuperSKU.Name = "btnLookupSuperSKU"
        Me.btnLookupSuperSKU.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupSuperSKU.TabIndex = 56
        Me.btnLookupSuperSKU.TabStop = False
        '
        'lblSuperSKUDesc
        '
        Me.lblSuperSKUDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSuperSKUDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSuperSKUDesc.Location = New System.Drawing.Point(92, 35)
        Me.lblSuperSKUDesc.Name = "lblSuperSKUDesc"
        Me.lblSuperSKUDesc.Size = New System.Drawing.Size(304, 20)
        Me.lblSuperSKUDesc.TabIndex = 57
        Me.lblSuperSKUDesc.Text = "lblSuperSKUDesc"
        Me.lblSuperSKUDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(108, 529)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 30)
        Me.btnClose.TabIndex = 3
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(12, 529)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 30)
        Me.btnSave.TabIndex = 2
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(202, 539)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "F2 : Lookup"
        Me.Label10.Visible = False
        '
        'GroupBoxUnit
        '
        Me.GroupBoxUnit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxUnit.Controls.Add(Me.txtBarcodeUnitOfIItem)
        Me.GroupBoxUnit.Controls.Add(Me.LabelBarcodeUnitOfItem)
        Me.GroupBoxUnit.Controls.Add(Me.chbUnitOrder)
        Me.GroupBoxUnit.Controls.Add(Me.chbUnitDefault)
        Me.GroupBoxUnit.Controls.Add(Me.btnEdit)
        Me.GroupBoxUnit.Controls.Add(Me.txtPurchasePrice)
        Me.GroupBoxUnit.Controls.Add(Me.Label24)
        Me.GroupBoxUnit.Controls.Add(Me.txtUnitPrice)
        Me.GroupBoxUnit.Controls.Add(Me.Label19)
        Me.GroupBoxUnit.Controls.Add(Me.txtUnitFactor)
        Me.GroupBoxUnit.Controls.Add(Me.Label18)
        Me.GroupBoxUnit.Controls.Add(Me.UnitGrid)
        Me.GroupBoxUnit.Controls.Add(Me.btnDelete)
        Me.GroupBoxUnit.Controls.Add(Me.btnAdd)
        Me.GroupBoxUnit.Controls.Add(Me.ComboUnit)
        Me.GroupBoxUnit.Controls.Add(Me.Label14)
        Me.GroupBoxUnit.Location = New System.Drawing.Point(431, 36)
        Me.GroupBoxUnit.Name = "GroupBoxUnit"
        Me.GroupBoxUnit.Size = New System.Drawing.Size(567, 278)
        Me.GroupBoxUnit.TabIndex = 1
        Me.GroupBoxUnit.TabStop = False
        Me.GroupBoxUnit.Text = " Unit of Item "
        '
        'txtBarcodeUnitOfIItem
        '
        Me.txtBarcodeUnitOfIItem.Location = New System.Drawing.Point(4, 40)
        Me.txtBarcodeUnitOfIItem.MaxLength = 16
        Me.txtBarcodeUnitOfIItem.Name = "txtBarcodeUnitOfIItem"
        Me.txtBarcodeUnitOfIItem.Size = New System.Drawing.Size(115, 21)
        Me.txtBarcodeUnitOfIItem.TabIndex = 19
        Me.txtBarcodeUnitOfIItem.Text = "txtBarcodeUnitOfIItem"
        '
        'LabelBarcodeUnitOfItem
        '
        Me.LabelBarcodeUnitOfItem.AutoSize = True
        Me.LabelBarcodeUnitOfItem.Location = New System.Drawing.Point(5, 24)
        Me.LabelBarcodeUnitOfItem.Name = "LabelBarcodeUnitOfItem"
        Me.LabelBarcodeUnitOfItem.Size = New System.Drawing.Size(46, 13)
        Me.LabelBarcodeUnitOfItem.TabIndex = 18
        Me.LabelBarcodeUnitOfItem.Text = "Barcode"
        '
        'chbUnitOrder
        '
        Me.chbUnitOrder.AutoSize = True
        Me.chbUnitOrder.Location = New System.Drawing.Point(436, 42)
        Me.chbUnitOrder.Name = "chbUnitOrder"
        Me.chbUnitOrder.Size = New System.Drawing.Size(54, 17)
        Me.chbUnitOrder.TabIndex = 13
        Me.chbUnitOrder.Text = "Order"
        Me.chbUnitOrder.UseVisualStyleBackColor = True
        '
        'chbUnitDefault
        '
        Me.chbUnitDefault.AutoSize = True
        Me.chbUnitDefault.Location = New System.Drawing.Point(369, 42)
        Me.chbUnitDefault.Name = "chbUnitDefault"
        Me.chbUnitDefault.Size = New System.Drawing.Size(61, 17)
        Me.chbUnitDefault.TabIndex = 12
        Me.chbUnitDefault.Text = "Default"
        Me.chbUnitDefault.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Location = New System.Drawing.Point(83, 67)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(61, 24)
        Me.btnEdit.TabIndex = 9
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'txtPurchasePrice
        '
        Me.txtPurchasePrice.Location = New System.Drawing.Point(292, 70)
        Me.txtPurchasePrice.MaxLength = 13
        Me.txtPurchasePrice.Name = "txtPurchasePrice"
        Me.txtPurchasePrice.Size = New System.Drawing.Size(66, 21)
        Me.txtPurchasePrice.TabIndex = 7
        Me.txtPurchasePrice.Text = "txtCostPrice"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(230, 74)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 13)
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "Cost Price"
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.BackColor = System.Drawing.Color.Pink
        Me.txtUnitPrice.Location = New System.Drawing.Point(293, 40)
        Me.txtUnitPrice.MaxLength = 13
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.Size = New System.Drawing.Size(70, 21)
        Me.txtUnitPrice.TabIndex = 5
        Me.txtUnitPrice.Text = "txtUnitPrice"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(293, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Unit Price"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUnitFactor
        '
        Me.txtUnitFactor.BackColor = System.Drawing.Color.Pink
        Me.txtUnitFactor.Location = New System.Drawing.Point(227, 40)
        Me.txtUnitFactor.MaxLength = 8
        Me.txtUnitFactor.Name = "txtUnitFactor"
        Me.txtUnitFactor.Size = New System.Drawing.Size(60, 21)
        Me.txtUnitFactor.TabIndex = 3
        Me.txtUnitFactor.Text = "txtUnitFactor"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(221, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(66, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Unit Factor"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnitGrid
        '
        Me.UnitGrid.AllowEditing = False
        Me.UnitGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.UnitGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UnitGrid.BackColor = System.Drawing.SystemColors.Window
        Me.UnitGrid.ColumnInfo = resources.GetString("UnitGrid.ColumnInfo")
        Me.UnitGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.UnitGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitGrid.Location = New System.Drawing.Point(6, 97)
        Me.UnitGrid.Name = "UnitGrid"
        Me.UnitGrid.Rows.Count = 1
        Me.UnitGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.UnitGrid.Size = New System.Drawing.Size(557, 175)
        Me.UnitGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("UnitGrid.Styles"))
        Me.UnitGrid.TabIndex = 11
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Location = New System.Drawing.Point(150, 67)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(61, 24)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Location = New System.Drawing.Point(16, 67)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(61, 24)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'ComboUnit
        '
        Me.ComboUnit.BackColor = System.Drawing.Color.Pink
        Me.ComboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboUnit.FormattingEnabled = True
        Me.ComboUnit.Location = New System.Drawing.Point(121, 40)
        Me.ComboUnit.Name = "ComboUnit"
        Me.ComboUnit.Size = New System.Drawing.Size(100, 21)
        Me.ComboUnit.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(123, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Unit Name"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnApproved
        '
        Me.btnApproved.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnApproved.BackColor = System.Drawing.Color.OrangeRed
        Me.btnApproved.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnApproved.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnApproved.ForeColor = System.Drawing.Color.White
        Me.btnApproved.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnApproved.Location = New System.Drawing.Point(312, 529)
        Me.btnApproved.Name = "btnApproved"
        Me.btnApproved.Size = New System.Drawing.Size(100, 30)
        Me.btnApproved.TabIndex = 6
        Me.btnApproved.TabStop = False
        Me.btnApproved.Text = "Approved"
        Me.btnApproved.UseVisualStyleBackColor = False
        '
        'xcpName
        '
        Me.xcpName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xcpName.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xcpName.Location = New System.Drawing.Point(0, 0)
        Me.xcpName.Name = "xcpName"
        Me.xcpName.Size = New System.Drawing.Size(1001, 30)
        Me.xcpName.TabIndex = 37
        Me.xcpName.Text = "  Product"
        '
        'pnlPicture
        '
        Me.pnlPicture.Controls.Add(Me.LinkLabel2)
        Me.pnlPicture.Controls.Add(Me.LinkLabel1)
        Me.pnlPicture.Controls.Add(Me.btnClear2)
        Me.pnlPicture.Controls.Add(Me.btnClear1)
        Me.pnlPicture.Controls.Add(Me.picProduct2)
        Me.pnlPicture.Controls.Add(Me.picProduct1)
        Me.pnlPicture.Location = New System.Drawing.Point(431, 317)
        Me.pnlPicture.Name = "pnlPicture"
        Me.pnlPicture.Size = New System.Drawing.Size(567, 206)
        Me.pnlPicture.TabIndex = 38
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.Location = New System.Drawing.Point(212, 187)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(77, 13)
        Me.LinkLabel2.TabIndex = 60
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Click to Upload"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Location = New System.Drawing.Point(6, 187)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(77, 13)
        Me.LinkLabel1.TabIndex = 59
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Click to Upload"
        '
        'btnClear2
        '
        Me.btnClear2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnClear2.ForeColor = System.Drawing.Color.Red
        Me.btnClear2.Location = New System.Drawing.Point(386, 180)
        Me.btnClear2.Name = "btnClear2"
        Me.btnClear2.Size = New System.Drawing.Size(23, 23)
        Me.btnClear2.TabIndex = 56
        Me.btnClear2.Text = "X"
        Me.btnClear2.UseVisualStyleBackColor = True
        '
        'btnClear1
        '
        Me.btnClear1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnClear1.ForeColor = System.Drawing.Color.Red
        Me.btnClear1.Location = New System.Drawing.Point(180, 180)
        Me.btnClear1.Name = "btnClear1"
        Me.btnClear1.Size = New System.Drawing.Size(23, 23)
        Me.btnClear1.TabIndex = 55
        Me.btnClear1.Text = "X"
        Me.btnClear1.UseVisualStyleBackColor = True
        '
        'picProduct2
        '
        Me.picProduct2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picProduct2.Location = New System.Drawing.Point(209, 3)
        Me.picProduct2.Name = "picProduct2"
        Me.picProduct2.Size = New System.Drawing.Size(200, 200)
        Me.picProduct2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picProduct2.TabIndex = 54
        Me.picProduct2.TabStop = False
        '
        'picProduct1
        '
        Me.picProduct1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picProduct1.Location = New System.Drawing.Point(3, 3)
        Me.picProduct1.Name = "picProduct1"
        Me.picProduct1.Size = New System.Drawing.Size(200, 200)
        Me.picProduct1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picProduct1.TabIndex = 53
        Me.picProduct1.TabStop = False
        '
        'frmEntryProduct
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(1001, 571)
        Me.Controls.Add(Me.pnlPicture)
        Me.Controls.Add(Me.xcpName)
        Me.Controls.Add(Me.btnApproved)
        Me.Controls.Add(Me.GroupBoxUnit)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.pnlProduct)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntryProduct"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlProduct.ResumeLayout(False)
        Me.pnlProduct.PerformLayout()
        Me.gbVATPer1.ResumeLayout(False)
        Me.gbVATPer1.PerformLayout()
        Me.gbSuperSKU.ResumeLayout(False)
        Me.gbSuperSKU.PerformLayout()
        Me.GroupBoxUnit.ResumeLayout(False)
        Me.GroupBoxUnit.PerformLayout()
        CType(Me.UnitGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPicture.ResumeLayout(False)
        Me.pnlPicture.PerformLayout()
        CType(Me.picProduct2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picProduct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBoxUnit As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents UnitGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtUnitPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtUnitFactor As System.Windows.Forms.TextBox
    Friend WithEvents chkNoDisc As System.Windows.Forms.CheckBox
    Friend WithEvents txtPoint As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtPurchasePrice As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents chkIsFree As System.Windows.Forms.CheckBox
    Friend WithEvents chkMix As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Protected WithEvents btnApproved As System.Windows.Forms.Button
    Friend WithEvents ComboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents pnlProduct As System.Windows.Forms.Panel
    Friend WithEvents lbClassDesc As System.Windows.Forms.Label
    Friend WithEvents txtClass As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnClassLookup As System.Windows.Forms.Button
    Friend WithEvents btnCategoryLookup As System.Windows.Forms.Button
    Friend WithEvents lbCategoryDesc As System.Windows.Forms.Label
    Friend WithEvents txtCategory As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkCancel As System.Windows.Forms.CheckBox
    Friend WithEvents txtPackSize As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkVat As System.Windows.Forms.CheckBox
    Friend WithEvents LabelBarcode As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtWeight As System.Windows.Forms.TextBox
    Friend WithEvents chkIsCase As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents chbUnitDefault As System.Windows.Forms.CheckBox
    Friend WithEvents chbUnitOrder As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents chbMustSell As System.Windows.Forms.CheckBox
    Friend WithEvents xcpName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents txtBarcodeUnitOfIItem As System.Windows.Forms.TextBox
    Friend WithEvents LabelBarcodeUnitOfItem As System.Windows.Forms.Label
    Friend WithEvents txtSuperSKU As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnLookupSuperSKU As System.Windows.Forms.Button
    Friend WithEvents lblSuperSKUDesc As System.Windows.Forms.Label
    Friend WithEvents chbTaxPrice As System.Windows.Forms.CheckBox
    Friend WithEvents gbVATPer1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTaxPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gbSuperSKU As System.Windows.Forms.GroupBox
    Friend WithEvents pnlPicture As System.Windows.Forms.Panel
    Friend WithEvents picProduct2 As System.Windows.Forms.PictureBox
    Friend WithEvents picProduct1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnClear2 As System.Windows.Forms.Button
    Friend WithEvents btnClear1 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label17 As System.Windows.Forms.Label

End Class
