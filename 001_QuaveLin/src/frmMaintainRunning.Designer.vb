Imports System.ComponentModel
Partial Class frmMaintainRunning
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents XpGradientPanel1 As SteepValley.Windows.Forms.XPGradientPanel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ctxtCNNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtCNFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ctxtAdjTakeNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtAdjTakeFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ctxtTrnNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtTrnFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ctxtAdjustNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtAdjustFormat As System.Windows.Forms.TextBox
    Friend WithEvents ctxtReturnNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtReturnFormat As System.Windows.Forms.TextBox
    Friend WithEvents txtToVanFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ctxtToVanNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents ctxtReceivedSupplierNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ctxtReturnSupplierNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtReturnSupplierFormat As System.Windows.Forms.TextBox
    Friend WithEvents txtReceivedSupplierFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ctxtInvoiceNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtInvoiceFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ctxtPONo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtPOFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerRunningNo As Windows.Forms.TextBox
    Friend WithEvents gbRunningNo As Windows.Forms.GroupBox
    Friend WithEvents chbCustomerRunning As Windows.Forms.CheckBox
    Friend WithEvents Label26 As Windows.Forms.Label
    Friend WithEvents ctxtTempInvNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtTempInvFormat As Windows.Forms.TextBox
    Friend WithEvents Label27 As Windows.Forms.Label
    Friend WithEvents Label28 As Windows.Forms.Label
    Friend WithEvents ctxtTempCNNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtTempCNFormat As Windows.Forms.TextBox
    Friend WithEvents Label29 As Windows.Forms.Label
    Friend WithEvents Label30 As Windows.Forms.Label
    Friend WithEvents ctxtTransportNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtTransportFormat As Windows.Forms.TextBox
    Friend WithEvents Label31 As Windows.Forms.Label
    Friend WithEvents Label32 As Windows.Forms.Label
    Friend WithEvents ctxtPaymentNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtPaymentFormat As Windows.Forms.TextBox
    Friend WithEvents Label33 As Windows.Forms.Label
    Friend WithEvents Label34 As Windows.Forms.Label
    Friend WithEvents ctxtTempPaymentNo As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtTempPaymentFormat As Windows.Forms.TextBox
    Friend WithEvents Label35 As Windows.Forms.Label
    Friend WithEvents btnClose As Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.XpGradientPanel1 = New SteepValley.Windows.Forms.XPGradientPanel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ctxtTempPaymentNo = New C1.Win.C1Input.C1TextBox()
        Me.txtTempPaymentFormat = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ctxtPaymentNo = New C1.Win.C1Input.C1TextBox()
        Me.txtPaymentFormat = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ctxtTransportNo = New C1.Win.C1Input.C1TextBox()
        Me.txtTransportFormat = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ctxtTempCNNo = New C1.Win.C1Input.C1TextBox()
        Me.txtTempCNFormat = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ctxtTempInvNo = New C1.Win.C1Input.C1TextBox()
        Me.txtTempInvFormat = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.gbRunningNo = New System.Windows.Forms.GroupBox()
        Me.chbCustomerRunning = New System.Windows.Forms.CheckBox()
        Me.txtCustomerRunningNo = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ctxtPONo = New C1.Win.C1Input.C1TextBox()
        Me.txtPOFormat = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ctxtInvoiceNo = New C1.Win.C1Input.C1TextBox()
        Me.txtInvoiceFormat = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ctxtReceivedSupplierNo = New C1.Win.C1Input.C1TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ctxtReturnSupplierNo = New C1.Win.C1Input.C1TextBox()
        Me.txtReturnSupplierFormat = New System.Windows.Forms.TextBox()
        Me.txtReceivedSupplierFormat = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ctxtToVanNo = New C1.Win.C1Input.C1TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ctxtCNNo = New C1.Win.C1Input.C1TextBox()
        Me.txtCNFormat = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ctxtAdjTakeNo = New C1.Win.C1Input.C1TextBox()
        Me.txtAdjTakeFormat = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ctxtTrnNo = New C1.Win.C1Input.C1TextBox()
        Me.txtTrnFormat = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ctxtAdjustNo = New C1.Win.C1Input.C1TextBox()
        Me.txtAdjustFormat = New System.Windows.Forms.TextBox()
        Me.ctxtReturnNo = New C1.Win.C1Input.C1TextBox()
        Me.txtReturnFormat = New System.Windows.Forms.TextBox()
        Me.txtToVanFormat = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.XpGradientPanel1.SuspendLayout()
        CType(Me.ctxtTempPaymentNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtPaymentNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtTransportNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtTempCNNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtTempInvNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbRunningNo.SuspendLayout()
        CType(Me.ctxtPONo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtInvoiceNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtReceivedSupplierNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtReturnSupplierNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtToVanNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtCNNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtAdjTakeNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtTrnNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtAdjustNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ctxtReturnNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpGradientPanel1.Controls.Add(Me.Label34)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtTempPaymentNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtTempPaymentFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label35)
        Me.XpGradientPanel1.Controls.Add(Me.Label32)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtPaymentNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtPaymentFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label33)
        Me.XpGradientPanel1.Controls.Add(Me.Label30)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtTransportNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtTransportFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label31)
        Me.XpGradientPanel1.Controls.Add(Me.Label28)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtTempCNNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtTempCNFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label29)
        Me.XpGradientPanel1.Controls.Add(Me.Label26)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtTempInvNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtTempInvFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label27)
        Me.XpGradientPanel1.Controls.Add(Me.gbRunningNo)
        Me.XpGradientPanel1.Controls.Add(Me.Label22)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtPONo)
        Me.XpGradientPanel1.Controls.Add(Me.txtPOFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label23)
        Me.XpGradientPanel1.Controls.Add(Me.Label20)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtInvoiceNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtInvoiceFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label21)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtReceivedSupplierNo)
        Me.XpGradientPanel1.Controls.Add(Me.Label14)
        Me.XpGradientPanel1.Controls.Add(Me.Label15)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtReturnSupplierNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtReturnSupplierFormat)
        Me.XpGradientPanel1.Controls.Add(Me.txtReceivedSupplierFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label17)
        Me.XpGradientPanel1.Controls.Add(Me.Label18)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtToVanNo)
        Me.XpGradientPanel1.Controls.Add(Me.Label13)
        Me.XpGradientPanel1.Controls.Add(Me.Label12)
        Me.XpGradientPanel1.Controls.Add(Me.Label8)
        Me.XpGradientPanel1.Controls.Add(Me.Label7)
        Me.XpGradientPanel1.Controls.Add(Me.Label4)
        Me.XpGradientPanel1.Controls.Add(Me.Label9)
        Me.XpGradientPanel1.Controls.Add(Me.Label3)
        Me.XpGradientPanel1.Controls.Add(Me.Label6)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtCNNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtCNFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label19)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtAdjTakeNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtAdjTakeFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label16)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtTrnNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtTrnFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label10)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtAdjustNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtAdjustFormat)
        Me.XpGradientPanel1.Controls.Add(Me.ctxtReturnNo)
        Me.XpGradientPanel1.Controls.Add(Me.txtReturnFormat)
        Me.XpGradientPanel1.Controls.Add(Me.txtToVanFormat)
        Me.XpGradientPanel1.Controls.Add(Me.Label11)
        Me.XpGradientPanel1.Controls.Add(Me.Label5)
        Me.XpGradientPanel1.Controls.Add(Me.Label2)
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.XpGradientPanel1.Location = New System.Drawing.Point(12, 112)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(520, 499)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.XpGradientPanel1.TabIndex = 0
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(370, 421)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(39, 13)
        Me.Label34.TabIndex = 62
        Me.Label34.Text = "===>"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxtTempPaymentNo
        '
        Me.ctxtTempPaymentNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtTempPaymentNo.Location = New System.Drawing.Point(410, 418)
        Me.ctxtTempPaymentNo.MaxLength = 10
        Me.ctxtTempPaymentNo.Name = "ctxtTempPaymentNo"
        Me.ctxtTempPaymentNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtTempPaymentNo.TabIndex = 63
        Me.ctxtTempPaymentNo.TabStop = False
        Me.ctxtTempPaymentNo.Tag = Nothing
        '
        'txtTempPaymentFormat
        '
        Me.txtTempPaymentFormat.BackColor = System.Drawing.Color.Pink
        Me.txtTempPaymentFormat.Location = New System.Drawing.Point(270, 418)
        Me.txtTempPaymentFormat.MaxLength = 10
        Me.txtTempPaymentFormat.Name = "txtTempPaymentFormat"
        Me.txtTempPaymentFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtTempPaymentFormat.TabIndex = 60
        Me.txtTempPaymentFormat.TabStop = False
        Me.txtTempPaymentFormat.Text = "txtTempPaymentFormat"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(13, 421)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(119, 13)
        Me.Label35.TabIndex = 61
        Me.Label35.Text = "Payment Temporary Bill"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(370, 394)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(39, 13)
        Me.Label32.TabIndex = 58
        Me.Label32.Text = "===>"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxtPaymentNo
        '
        Me.ctxtPaymentNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtPaymentNo.Location = New System.Drawing.Point(410, 391)
        Me.ctxtPaymentNo.MaxLength = 10
        Me.ctxtPaymentNo.Name = "ctxtPaymentNo"
        Me.ctxtPaymentNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtPaymentNo.TabIndex = 59
        Me.ctxtPaymentNo.TabStop = False
        Me.ctxtPaymentNo.Tag = Nothing
        '
        'txtPaymentFormat
        '
        Me.txtPaymentFormat.BackColor = System.Drawing.Color.Pink
        Me.txtPaymentFormat.Location = New System.Drawing.Point(270, 391)
        Me.txtPaymentFormat.MaxLength = 10
        Me.txtPaymentFormat.Name = "txtPaymentFormat"
        Me.txtPaymentFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtPaymentFormat.TabIndex = 56
        Me.txtPaymentFormat.TabStop = False
        Me.txtPaymentFormat.Text = "txtPaymentFormat"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(13, 394)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(49, 13)
        Me.Label33.TabIndex = 57
        Me.Label33.Text = "Payment"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(370, 367)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(39, 13)
        Me.Label30.TabIndex = 54
        Me.Label30.Text = "===>"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxtTransportNo
        '
        Me.ctxtTransportNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtTransportNo.Location = New System.Drawing.Point(410, 364)
        Me.ctxtTransportNo.MaxLength = 10
        Me.ctxtTransportNo.Name = "ctxtTransportNo"
        Me.ctxtTransportNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtTransportNo.TabIndex = 55
        Me.ctxtTransportNo.TabStop = False
        Me.ctxtTransportNo.Tag = Nothing
        '
        'txtTransportFormat
        '
        Me.txtTransportFormat.BackColor = System.Drawing.Color.Pink
        Me.txtTransportFormat.Location = New System.Drawing.Point(270, 364)
        Me.txtTransportFormat.MaxLength = 10
        Me.txtTransportFormat.Name = "txtTransportFormat"
        Me.txtTransportFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtTransportFormat.TabIndex = 52
        Me.txtTransportFormat.TabStop = False
        Me.txtTransportFormat.Text = "txtTransportFormat"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(13, 367)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(54, 13)
        Me.Label31.TabIndex = 53
        Me.Label31.Text = "Transport"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(370, 340)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 13)
        Me.Label28.TabIndex = 50
        Me.Label28.Text = "===>"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxtTempCNNo
        '
        Me.ctxtTempCNNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtTempCNNo.Location = New System.Drawing.Point(410, 337)
        Me.ctxtTempCNNo.MaxLength = 10
        Me.ctxtTempCNNo.Name = "ctxtTempCNNo"
        Me.ctxtTempCNNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtTempCNNo.TabIndex = 51
        Me.ctxtTempCNNo.TabStop = False
        Me.ctxtTempCNNo.Tag = Nothing
        '
        'txtTempCNFormat
        '
        Me.txtTempCNFormat.BackColor = System.Drawing.Color.Pink
        Me.txtTempCNFormat.Location = New System.Drawing.Point(270, 337)
        Me.txtTempCNFormat.MaxLength = 10
        Me.txtTempCNFormat.Name = "txtTempCNFormat"
        Me.txtTempCNFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtTempCNFormat.TabIndex = 48
        Me.txtTempCNFormat.TabStop = False
        Me.txtTempCNFormat.Text = "txtTempCNFormat"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(13, 340)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(132, 13)
        Me.Label29.TabIndex = 49
        Me.Label29.Text = "Credit Note Temporary Bill"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(370, 313)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(39, 13)
        Me.Label26.TabIndex = 46
        Me.Label26.Text = "===>"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxtTempInvNo
        '
        Me.ctxtTempInvNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtTempInvNo.Location = New System.Drawing.Point(410, 310)
        Me.ctxtTempInvNo.MaxLength = 10
        Me.ctxtTempInvNo.Name = "ctxtTempInvNo"
        Me.ctxtTempInvNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtTempInvNo.TabIndex = 47
        Me.ctxtTempInvNo.TabStop = False
        Me.ctxtTempInvNo.Tag = Nothing
        '
        'txtTempInvFormat
        '
        Me.txtTempInvFormat.BackColor = System.Drawing.Color.Pink
        Me.txtTempInvFormat.Location = New System.Drawing.Point(270, 310)
        Me.txtTempInvFormat.MaxLength = 10
        Me.txtTempInvFormat.Name = "txtTempInvFormat"
        Me.txtTempInvFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtTempInvFormat.TabIndex = 44
        Me.txtTempInvFormat.TabStop = False
        Me.txtTempInvFormat.Text = "txtTempInvFormat"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(13, 313)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(74, 13)
        Me.Label27.TabIndex = 45
        Me.Label27.Text = "Temporary Bill"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbRunningNo
        '
        Me.gbRunningNo.Controls.Add(Me.chbCustomerRunning)
        Me.gbRunningNo.Controls.Add(Me.txtCustomerRunningNo)
        Me.gbRunningNo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbRunningNo.Location = New System.Drawing.Point(0, 449)
        Me.gbRunningNo.Name = "gbRunningNo"
        Me.gbRunningNo.Size = New System.Drawing.Size(520, 50)
        Me.gbRunningNo.TabIndex = 43
        Me.gbRunningNo.TabStop = False
        '
        'chbCustomerRunning
        '
        Me.chbCustomerRunning.AutoSize = True
        Me.chbCustomerRunning.ForeColor = System.Drawing.Color.Red
        Me.chbCustomerRunning.Location = New System.Drawing.Point(6, 20)
        Me.chbCustomerRunning.Name = "chbCustomerRunning"
        Me.chbCustomerRunning.Size = New System.Drawing.Size(134, 17)
        Me.chbCustomerRunning.TabIndex = 43
        Me.chbCustomerRunning.Text = "Customer Running No."
        Me.chbCustomerRunning.UseVisualStyleBackColor = True
        '
        'txtCustomerRunningNo
        '
        Me.txtCustomerRunningNo.BackColor = System.Drawing.Color.Pink
        Me.txtCustomerRunningNo.ForeColor = System.Drawing.Color.Red
        Me.txtCustomerRunningNo.Location = New System.Drawing.Point(267, 20)
        Me.txtCustomerRunningNo.MaxLength = 10
        Me.txtCustomerRunningNo.Name = "txtCustomerRunningNo"
        Me.txtCustomerRunningNo.Size = New System.Drawing.Size(96, 21)
        Me.txtCustomerRunningNo.TabIndex = 41
        Me.txtCustomerRunningNo.TabStop = False
        Me.txtCustomerRunningNo.Text = "RunningNo"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(370, 286)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 13)
        Me.Label22.TabIndex = 39
        Me.Label22.Text = "===>"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxtPONo
        '
        Me.ctxtPONo.BackColor = System.Drawing.Color.Pink
        Me.ctxtPONo.Location = New System.Drawing.Point(410, 283)
        Me.ctxtPONo.MaxLength = 10
        Me.ctxtPONo.Name = "ctxtPONo"
        Me.ctxtPONo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtPONo.TabIndex = 40
        Me.ctxtPONo.TabStop = False
        Me.ctxtPONo.Tag = Nothing
        '
        'txtPOFormat
        '
        Me.txtPOFormat.BackColor = System.Drawing.Color.Pink
        Me.txtPOFormat.Location = New System.Drawing.Point(270, 283)
        Me.txtPOFormat.MaxLength = 10
        Me.txtPOFormat.Name = "txtPOFormat"
        Me.txtPOFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtPOFormat.TabIndex = 37
        Me.txtPOFormat.TabStop = False
        Me.txtPOFormat.Text = "txtPOFormat"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(13, 286)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(82, 13)
        Me.Label23.TabIndex = 38
        Me.Label23.Text = "Purchase Order"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(370, 231)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(39, 13)
        Me.Label20.TabIndex = 36
        Me.Label20.Text = "===>"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxtInvoiceNo
        '
        Me.ctxtInvoiceNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtInvoiceNo.Location = New System.Drawing.Point(410, 229)
        Me.ctxtInvoiceNo.MaxLength = 10
        Me.ctxtInvoiceNo.Name = "ctxtInvoiceNo"
        Me.ctxtInvoiceNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtInvoiceNo.TabIndex = 34
        Me.ctxtInvoiceNo.Tag = Nothing
        '
        'txtInvoiceFormat
        '
        Me.txtInvoiceFormat.BackColor = System.Drawing.Color.Pink
        Me.txtInvoiceFormat.Location = New System.Drawing.Point(270, 229)
        Me.txtInvoiceFormat.MaxLength = 10
        Me.txtInvoiceFormat.Name = "txtInvoiceFormat"
        Me.txtInvoiceFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtInvoiceFormat.TabIndex = 33
        Me.txtInvoiceFormat.Text = "txtInvoiceFormat"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(13, 232)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(138, 13)
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "Invoice from Order Booking"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxtReceivedSupplierNo
        '
        Me.ctxtReceivedSupplierNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtReceivedSupplierNo.Location = New System.Drawing.Point(410, 40)
        Me.ctxtReceivedSupplierNo.Name = "ctxtReceivedSupplierNo"
        Me.ctxtReceivedSupplierNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtReceivedSupplierNo.TabIndex = 1
        Me.ctxtReceivedSupplierNo.Tag = Nothing
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(370, 69)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "===>"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(370, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "===>"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxtReturnSupplierNo
        '
        Me.ctxtReturnSupplierNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtReturnSupplierNo.Location = New System.Drawing.Point(410, 67)
        Me.ctxtReturnSupplierNo.Name = "ctxtReturnSupplierNo"
        Me.ctxtReturnSupplierNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtReturnSupplierNo.TabIndex = 3
        Me.ctxtReturnSupplierNo.Tag = Nothing
        '
        'txtReturnSupplierFormat
        '
        Me.txtReturnSupplierFormat.BackColor = System.Drawing.Color.Pink
        Me.txtReturnSupplierFormat.Location = New System.Drawing.Point(270, 67)
        Me.txtReturnSupplierFormat.MaxLength = 10
        Me.txtReturnSupplierFormat.Name = "txtReturnSupplierFormat"
        Me.txtReturnSupplierFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtReturnSupplierFormat.TabIndex = 2
        Me.txtReturnSupplierFormat.Text = "txtReturnSupplierFormat"
        '
        'txtReceivedSupplierFormat
        '
        Me.txtReceivedSupplierFormat.BackColor = System.Drawing.Color.Pink
        Me.txtReceivedSupplierFormat.Location = New System.Drawing.Point(270, 40)
        Me.txtReceivedSupplierFormat.MaxLength = 10
        Me.txtReceivedSupplierFormat.Name = "txtReceivedSupplierFormat"
        Me.txtReceivedSupplierFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtReceivedSupplierFormat.TabIndex = 0
        Me.txtReceivedSupplierFormat.Text = "txtReceivedSupplierFormat"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(13, 70)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(141, 13)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "Goods Returned To Supplier"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(13, 42)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(152, 13)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "Goods Received From Supplier"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxtToVanNo
        '
        Me.ctxtToVanNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtToVanNo.Location = New System.Drawing.Point(410, 94)
        Me.ctxtToVanNo.Name = "ctxtToVanNo"
        Me.ctxtToVanNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtToVanNo.TabIndex = 5
        Me.ctxtToVanNo.Tag = Nothing
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(370, 258)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "===>"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(370, 204)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "===>"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(370, 177)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "===>"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(370, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "===>"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(370, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "===>"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(370, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "===>"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(411, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Document No."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(267, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Document Format"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctxtCNNo
        '
        Me.ctxtCNNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtCNNo.Location = New System.Drawing.Point(410, 256)
        Me.ctxtCNNo.MaxLength = 10
        Me.ctxtCNNo.Name = "ctxtCNNo"
        Me.ctxtCNNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtCNNo.TabIndex = 25
        Me.ctxtCNNo.TabStop = False
        Me.ctxtCNNo.Tag = Nothing
        '
        'txtCNFormat
        '
        Me.txtCNFormat.BackColor = System.Drawing.Color.Pink
        Me.txtCNFormat.Location = New System.Drawing.Point(270, 256)
        Me.txtCNFormat.MaxLength = 10
        Me.txtCNFormat.Name = "txtCNFormat"
        Me.txtCNFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtCNFormat.TabIndex = 14
        Me.txtCNFormat.TabStop = False
        Me.txtCNFormat.Text = "txtCNFormat"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(13, 259)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(62, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Credit Note"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctxtAdjTakeNo
        '
        Me.ctxtAdjTakeNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtAdjTakeNo.Location = New System.Drawing.Point(410, 202)
        Me.ctxtAdjTakeNo.MaxLength = 10
        Me.ctxtAdjTakeNo.Name = "ctxtAdjTakeNo"
        Me.ctxtAdjTakeNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtAdjTakeNo.TabIndex = 13
        Me.ctxtAdjTakeNo.Tag = Nothing
        '
        'txtAdjTakeFormat
        '
        Me.txtAdjTakeFormat.BackColor = System.Drawing.Color.Pink
        Me.txtAdjTakeFormat.Location = New System.Drawing.Point(270, 202)
        Me.txtAdjTakeFormat.MaxLength = 10
        Me.txtAdjTakeFormat.Name = "txtAdjTakeFormat"
        Me.txtAdjTakeFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtAdjTakeFormat.TabIndex = 12
        Me.txtAdjTakeFormat.Text = "txtAdjTakeFormat"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(13, 205)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Adjust Stock"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxtTrnNo
        '
        Me.ctxtTrnNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtTrnNo.Location = New System.Drawing.Point(410, 175)
        Me.ctxtTrnNo.MaxLength = 10
        Me.ctxtTrnNo.Name = "ctxtTrnNo"
        Me.ctxtTrnNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtTrnNo.TabIndex = 11
        Me.ctxtTrnNo.Tag = Nothing
        '
        'txtTrnFormat
        '
        Me.txtTrnFormat.BackColor = System.Drawing.Color.Pink
        Me.txtTrnFormat.Location = New System.Drawing.Point(270, 175)
        Me.txtTrnFormat.MaxLength = 10
        Me.txtTrnFormat.Name = "txtTrnFormat"
        Me.txtTrnFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtTrnFormat.TabIndex = 10
        Me.txtTrnFormat.Text = "txtTrnFormat"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(13, 178)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Product Transfer"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxtAdjustNo
        '
        Me.ctxtAdjustNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtAdjustNo.Location = New System.Drawing.Point(410, 148)
        Me.ctxtAdjustNo.MaxLength = 10
        Me.ctxtAdjustNo.Name = "ctxtAdjustNo"
        Me.ctxtAdjustNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtAdjustNo.TabIndex = 9
        Me.ctxtAdjustNo.Tag = Nothing
        '
        'txtAdjustFormat
        '
        Me.txtAdjustFormat.BackColor = System.Drawing.Color.Pink
        Me.txtAdjustFormat.Location = New System.Drawing.Point(270, 148)
        Me.txtAdjustFormat.MaxLength = 10
        Me.txtAdjustFormat.Name = "txtAdjustFormat"
        Me.txtAdjustFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtAdjustFormat.TabIndex = 8
        Me.txtAdjustFormat.Text = "txtAdjustFormat"
        '
        'ctxtReturnNo
        '
        Me.ctxtReturnNo.BackColor = System.Drawing.Color.Pink
        Me.ctxtReturnNo.Location = New System.Drawing.Point(410, 121)
        Me.ctxtReturnNo.MaxLength = 10
        Me.ctxtReturnNo.Name = "ctxtReturnNo"
        Me.ctxtReturnNo.Size = New System.Drawing.Size(96, 21)
        Me.ctxtReturnNo.TabIndex = 7
        Me.ctxtReturnNo.Tag = Nothing
        '
        'txtReturnFormat
        '
        Me.txtReturnFormat.BackColor = System.Drawing.Color.Pink
        Me.txtReturnFormat.Location = New System.Drawing.Point(270, 121)
        Me.txtReturnFormat.MaxLength = 10
        Me.txtReturnFormat.Name = "txtReturnFormat"
        Me.txtReturnFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtReturnFormat.TabIndex = 6
        Me.txtReturnFormat.Text = "txtReturnFormat"
        '
        'txtToVanFormat
        '
        Me.txtToVanFormat.BackColor = System.Drawing.Color.Pink
        Me.txtToVanFormat.Location = New System.Drawing.Point(270, 94)
        Me.txtToVanFormat.MaxLength = 10
        Me.txtToVanFormat.Name = "txtToVanFormat"
        Me.txtToVanFormat.Size = New System.Drawing.Size(96, 21)
        Me.txtToVanFormat.TabIndex = 4
        Me.txtToVanFormat.Text = "txtToVanFormat"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(13, 150)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Adjust"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(13, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Return From Van"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(13, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Transfer to Van"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Brown
        Me.Label1.Location = New System.Drawing.Point(316, 627)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "C = Character   0 = Numeric"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(12, 617)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(104, 32)
        Me.btnSave.TabIndex = 1
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(122, 617)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(544, 30)
        Me.XpCaption1.TabIndex = 4
        Me.XpCaption1.Text = "Document Number"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.lblCompany)
        Me.Panel1.Controls.Add(Me.cboBranch)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Location = New System.Drawing.Point(12, 36)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(520, 70)
        Me.Panel1.TabIndex = 5
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(41, 11)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(69, 20)
        Me.Label24.TabIndex = 38
        Me.Label24.Text = "Company :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCompany
        '
        Me.lblCompany.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCompany.Location = New System.Drawing.Point(116, 11)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(250, 20)
        Me.lblCompany.TabIndex = 37
        Me.lblCompany.Text = "Company"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboBranch
        '
        Me.cboBranch.BackColor = System.Drawing.Color.Pink
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(116, 36)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(250, 21)
        Me.cboBranch.TabIndex = 35
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(41, 35)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(69, 20)
        Me.Label25.TabIndex = 36
        Me.Label25.Text = "Branch :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMaintainRunning
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(544, 661)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaintainRunning"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BackOffice Document Number"
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        CType(Me.ctxtTempPaymentNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtPaymentNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtTransportNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtTempCNNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtTempInvNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbRunningNo.ResumeLayout(False)
        Me.gbRunningNo.PerformLayout()
        CType(Me.ctxtPONo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtInvoiceNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtReceivedSupplierNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtReturnSupplierNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtToVanNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtCNNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtAdjTakeNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtTrnNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtAdjustNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ctxtReturnNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
