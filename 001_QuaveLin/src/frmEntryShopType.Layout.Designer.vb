Partial Class frmEntryShopType
    Inherits QuaveLin.frmEntryMaster

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntryShopType))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtShopTypeCode = New System.Windows.Forms.TextBox()
        Me.txtShopTypeName = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageDiscProm = New System.Windows.Forms.TabPage()
        Me.chkDiscPromByGroupAlway3 = New System.Windows.Forms.CheckBox()
        Me.lbDiscPromByGroupEndDate3 = New System.Windows.Forms.Label()
        Me.lbDiscPromByGroupStartDate3 = New System.Windows.Forms.Label()
        Me.chkDiscPromByGroupAlway2 = New System.Windows.Forms.CheckBox()
        Me.lbDiscPromByGroupEndDate2 = New System.Windows.Forms.Label()
        Me.lbDiscPromByGroupStartDate2 = New System.Windows.Forms.Label()
        Me.chkDiscPromByGroupAlway1 = New System.Windows.Forms.CheckBox()
        Me.lbDiscPromByGroupEndDate1 = New System.Windows.Forms.Label()
        Me.lbDiscPromByGroupStartDate1 = New System.Windows.Forms.Label()
        Me.chkDiscPromByItemAlway3 = New System.Windows.Forms.CheckBox()
        Me.lbDiscPromByItemEndDate3 = New System.Windows.Forms.Label()
        Me.lbDiscPromByItemStartDate3 = New System.Windows.Forms.Label()
        Me.chkDiscPromByItemAlway2 = New System.Windows.Forms.CheckBox()
        Me.lbDiscPromByItemEndDate2 = New System.Windows.Forms.Label()
        Me.lbDiscPromByItemStartDate2 = New System.Windows.Forms.Label()
        Me.chkDiscPromByItemAlway1 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lbDiscPromByItemEndDate1 = New System.Windows.Forms.Label()
        Me.lbDiscPromByItemStartDate1 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbDiscPromByGroupDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupDiscPromByGroup3 = New System.Windows.Forms.Button()
        Me.txtDiscPromByGroupNo3 = New System.Windows.Forms.TextBox()
        Me.lbDiscPromByGroupDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupDiscPromByGroup2 = New System.Windows.Forms.Button()
        Me.txtDiscPromByGroupNo2 = New System.Windows.Forms.TextBox()
        Me.lbDiscPromByGroupDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupDiscPromByGroup1 = New System.Windows.Forms.Button()
        Me.txtDiscPromByGroupNo1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbDiscPromByItemDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupDiscPromByItem3 = New System.Windows.Forms.Button()
        Me.txtDiscPromByItemNo3 = New System.Windows.Forms.TextBox()
        Me.lbDiscPromByItemDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupDiscPromByItem2 = New System.Windows.Forms.Button()
        Me.txtDiscPromByItemNo2 = New System.Windows.Forms.TextBox()
        Me.lbDiscPromByItemDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupDiscPromByItem1 = New System.Windows.Forms.Button()
        Me.txtDiscPromByItemNo1 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabPageFreeProm = New System.Windows.Forms.TabPage()
        Me.chkFreePromByGroupAlway3 = New System.Windows.Forms.CheckBox()
        Me.lbFreePromByGroupEndDate3 = New System.Windows.Forms.Label()
        Me.lbFreePromByGroupStartDate3 = New System.Windows.Forms.Label()
        Me.chkFreePromByGroupAlway2 = New System.Windows.Forms.CheckBox()
        Me.lbFreePromByGroupEndDate2 = New System.Windows.Forms.Label()
        Me.lbFreePromByGroupStartDate2 = New System.Windows.Forms.Label()
        Me.chkFreePromByGroupAlway1 = New System.Windows.Forms.CheckBox()
        Me.lbFreePromByGroupEndDate1 = New System.Windows.Forms.Label()
        Me.lbFreePromByGroupStartDate1 = New System.Windows.Forms.Label()
        Me.chkFreePromByItemAlway3 = New System.Windows.Forms.CheckBox()
        Me.lbFreePromByItemEndDate3 = New System.Windows.Forms.Label()
        Me.lbFreePromByItemStartDate3 = New System.Windows.Forms.Label()
        Me.chkFreePromByItemAlway2 = New System.Windows.Forms.CheckBox()
        Me.lbFreePromByItemEndDate2 = New System.Windows.Forms.Label()
        Me.lbFreePromByItemStartDate2 = New System.Windows.Forms.Label()
        Me.chkFreePromByItemAlway1 = New System.Windows.Forms.CheckBox()
        Me.lbFreePromByItemEndDate1 = New System.Windows.Forms.Label()
        Me.lbFreePromByItemStartDate1 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lbFreePromByGroupDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByGroup3 = New System.Windows.Forms.Button()
        Me.txtFreePromByGroupNo3 = New System.Windows.Forms.TextBox()
        Me.lbFreePromByGroupDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByGroup2 = New System.Windows.Forms.Button()
        Me.txtFreePromByGroupNo2 = New System.Windows.Forms.TextBox()
        Me.lbFreePromByGroupDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByGroup1 = New System.Windows.Forms.Button()
        Me.txtFreePromByGroupNo1 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lbFreePromByItemDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByItem3 = New System.Windows.Forms.Button()
        Me.txtFreePromByItemNo3 = New System.Windows.Forms.TextBox()
        Me.lbFreePromByItemDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByItem2 = New System.Windows.Forms.Button()
        Me.txtFreePromByItemNo2 = New System.Windows.Forms.TextBox()
        Me.lbFreePromByItemDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupFreePromByItem1 = New System.Windows.Forms.Button()
        Me.txtFreePromByItemNo1 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TabPageDirectShipProm = New System.Windows.Forms.TabPage()
        Me.chkDirectShipPromByGroupAlway3 = New System.Windows.Forms.CheckBox()
        Me.lbDirectShipPromByGroupEndDate3 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupStartDate3 = New System.Windows.Forms.Label()
        Me.chkDirectShipPromByGroupAlway2 = New System.Windows.Forms.CheckBox()
        Me.lbDirectShipPromByGroupEndDate2 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupStartDate2 = New System.Windows.Forms.Label()
        Me.chkDirectShipPromByGroupAlway1 = New System.Windows.Forms.CheckBox()
        Me.lbDirectShipPromByGroupEndDate1 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupStartDate1 = New System.Windows.Forms.Label()
        Me.chkDirectShipPromByItemAlway3 = New System.Windows.Forms.CheckBox()
        Me.lbDirectShipPromByItemEndDate3 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemStartDate3 = New System.Windows.Forms.Label()
        Me.chkDirectShipPromByItemAlway2 = New System.Windows.Forms.CheckBox()
        Me.lbDirectShipPromByItemEndDate2 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemStartDate2 = New System.Windows.Forms.Label()
        Me.chkDirectShipPromByItemAlway1 = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemEndDate1 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemStartDate1 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByGroup3 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByGroupNo3 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByGroup2 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByGroupNo2 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByGroupDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByGroup1 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByGroupNo1 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemDesc3 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByItem3 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByItemNo3 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemDesc2 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByItem2 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByItemNo2 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lbDirectShipPromByItemDesc1 = New System.Windows.Forms.Label()
        Me.btnLookupDirectShipPromByItem1 = New System.Windows.Forms.Button()
        Me.txtDirectShipPromByItemNo1 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageDiscProm.SuspendLayout()
        Me.TabPageFreeProm.SuspendLayout()
        Me.TabPageDirectShipProm.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(104, 92)
        Me.btnClose.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtShopTypeName)
        Me.Panel1.Controls.Add(Me.txtShopTypeCode)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Size = New System.Drawing.Size(388, 78)
        Me.Panel1.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(8, 92)
        Me.btnSave.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Shop Type Code :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(11, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Shop Type Name :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtShopTypeCode
        '
        Me.txtShopTypeCode.BackColor = System.Drawing.Color.Pink
        Me.txtShopTypeCode.Location = New System.Drawing.Point(120, 15)
        Me.txtShopTypeCode.MaxLength = 10
        Me.txtShopTypeCode.Name = "txtShopTypeCode"
        Me.txtShopTypeCode.Size = New System.Drawing.Size(80, 21)
        Me.txtShopTypeCode.TabIndex = 1
        Me.txtShopTypeCode.Text = "txtShopTypeCode"
        '
        'txtShopTypeName
        '
        Me.txtShopTypeName.BackColor = System.Drawing.Color.Pink
        Me.txtShopTypeName.Location = New System.Drawing.Point(120, 42)
        Me.txtShopTypeName.MaxLength = 50
        Me.txtShopTypeName.Name = "txtShopTypeName"
        Me.txtShopTypeName.Size = New System.Drawing.Size(250, 21)
        Me.txtShopTypeName.TabIndex = 3
        Me.txtShopTypeName.Text = "txtShopTypeName"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageDiscProm)
        Me.TabControl1.Controls.Add(Me.TabPageFreeProm)
        Me.TabControl1.Controls.Add(Me.TabPageDirectShipProm)
        Me.TabControl1.Location = New System.Drawing.Point(9, 153)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(662, 316)
        Me.TabControl1.TabIndex = 1
        '
        'TabPageDiscProm
        '
        Me.TabPageDiscProm.BackColor = System.Drawing.Color.Ivory
        Me.TabPageDiscProm.Controls.Add(Me.chkDiscPromByGroupAlway3)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByGroupEndDate3)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByGroupStartDate3)
        Me.TabPageDiscProm.Controls.Add(Me.chkDiscPromByGroupAlway2)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByGroupEndDate2)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByGroupStartDate2)
        Me.TabPageDiscProm.Controls.Add(Me.chkDiscPromByGroupAlway1)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByGroupEndDate1)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByGroupStartDate1)
        Me.TabPageDiscProm.Controls.Add(Me.chkDiscPromByItemAlway3)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByItemEndDate3)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByItemStartDate3)
        Me.TabPageDiscProm.Controls.Add(Me.chkDiscPromByItemAlway2)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByItemEndDate2)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByItemStartDate2)
        Me.TabPageDiscProm.Controls.Add(Me.chkDiscPromByItemAlway1)
        Me.TabPageDiscProm.Controls.Add(Me.Label16)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByItemEndDate1)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByItemStartDate1)
        Me.TabPageDiscProm.Controls.Add(Me.Label14)
        Me.TabPageDiscProm.Controls.Add(Me.Label12)
        Me.TabPageDiscProm.Controls.Add(Me.Label10)
        Me.TabPageDiscProm.Controls.Add(Me.Label3)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByGroupDesc3)
        Me.TabPageDiscProm.Controls.Add(Me.btnLookupDiscPromByGroup3)
        Me.TabPageDiscProm.Controls.Add(Me.txtDiscPromByGroupNo3)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByGroupDesc2)
        Me.TabPageDiscProm.Controls.Add(Me.btnLookupDiscPromByGroup2)
        Me.TabPageDiscProm.Controls.Add(Me.txtDiscPromByGroupNo2)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByGroupDesc1)
        Me.TabPageDiscProm.Controls.Add(Me.btnLookupDiscPromByGroup1)
        Me.TabPageDiscProm.Controls.Add(Me.txtDiscPromByGroupNo1)
        Me.TabPageDiscProm.Controls.Add(Me.Label4)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByItemDesc3)
        Me.TabPageDiscProm.Controls.Add(Me.btnLookupDiscPromByItem3)
        Me.TabPageDiscProm.Controls.Add(Me.txtDiscPromByItemNo3)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByItemDesc2)
        Me.TabPageDiscProm.Controls.Add(Me.btnLookupDiscPromByItem2)
        Me.TabPageDiscProm.Controls.Add(Me.txtDiscPromByItemNo2)
        Me.TabPageDiscProm.Controls.Add(Me.lbDiscPromByItemDesc1)
        Me.TabPageDiscProm.Controls.Add(Me.btnLookupDiscPromByItem1)
        Me.TabPageDiscProm.Controls.Add(Me.txtDiscPromByItemNo1)
        Me.TabPageDiscProm.Controls.Add(Me.Label15)
        Me.TabPageDiscProm.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDiscProm.Name = "TabPageDiscProm"
        Me.TabPageDiscProm.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDiscProm.Size = New System.Drawing.Size(654, 290)
        Me.TabPageDiscProm.TabIndex = 0
        Me.TabPageDiscProm.Text = "Promotion Set I"
        Me.TabPageDiscProm.UseVisualStyleBackColor = True
        '
        'chkDiscPromByGroupAlway3
        '
        Me.chkDiscPromByGroupAlway3.Enabled = False
        Me.chkDiscPromByGroupAlway3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDiscPromByGroupAlway3.Location = New System.Drawing.Point(611, 204)
        Me.chkDiscPromByGroupAlway3.Name = "chkDiscPromByGroupAlway3"
        Me.chkDiscPromByGroupAlway3.Size = New System.Drawing.Size(20, 24)
        Me.chkDiscPromByGroupAlway3.TabIndex = 46
        Me.chkDiscPromByGroupAlway3.UseVisualStyleBackColor = True
        '
        'lbDiscPromByGroupEndDate3
        '
        Me.lbDiscPromByGroupEndDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByGroupEndDate3.Location = New System.Drawing.Point(520, 208)
        Me.lbDiscPromByGroupEndDate3.Name = "lbDiscPromByGroupEndDate3"
        Me.lbDiscPromByGroupEndDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByGroupEndDate3.TabIndex = 45
        Me.lbDiscPromByGroupEndDate3.Text = "lbDiscPromByGroupEndDate3"
        Me.lbDiscPromByGroupEndDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDiscPromByGroupStartDate3
        '
        Me.lbDiscPromByGroupStartDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByGroupStartDate3.Location = New System.Drawing.Point(439, 208)
        Me.lbDiscPromByGroupStartDate3.Name = "lbDiscPromByGroupStartDate3"
        Me.lbDiscPromByGroupStartDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByGroupStartDate3.TabIndex = 44
        Me.lbDiscPromByGroupStartDate3.Text = "lbDiscPromByGroupStartDate3"
        Me.lbDiscPromByGroupStartDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDiscPromByGroupAlway2
        '
        Me.chkDiscPromByGroupAlway2.Enabled = False
        Me.chkDiscPromByGroupAlway2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDiscPromByGroupAlway2.Location = New System.Drawing.Point(611, 178)
        Me.chkDiscPromByGroupAlway2.Name = "chkDiscPromByGroupAlway2"
        Me.chkDiscPromByGroupAlway2.Size = New System.Drawing.Size(20, 24)
        Me.chkDiscPromByGroupAlway2.TabIndex = 39
        Me.chkDiscPromByGroupAlway2.UseVisualStyleBackColor = True
        '
        'lbDiscPromByGroupEndDate2
        '
        Me.lbDiscPromByGroupEndDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByGroupEndDate2.Location = New System.Drawing.Point(520, 182)
        Me.lbDiscPromByGroupEndDate2.Name = "lbDiscPromByGroupEndDate2"
        Me.lbDiscPromByGroupEndDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByGroupEndDate2.TabIndex = 38
        Me.lbDiscPromByGroupEndDate2.Text = "lbDiscPromByGroupEndDate2"
        Me.lbDiscPromByGroupEndDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDiscPromByGroupStartDate2
        '
        Me.lbDiscPromByGroupStartDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByGroupStartDate2.Location = New System.Drawing.Point(439, 182)
        Me.lbDiscPromByGroupStartDate2.Name = "lbDiscPromByGroupStartDate2"
        Me.lbDiscPromByGroupStartDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByGroupStartDate2.TabIndex = 37
        Me.lbDiscPromByGroupStartDate2.Text = "lbDiscPromByGroupStartDate2"
        Me.lbDiscPromByGroupStartDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDiscPromByGroupAlway1
        '
        Me.chkDiscPromByGroupAlway1.Enabled = False
        Me.chkDiscPromByGroupAlway1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDiscPromByGroupAlway1.Location = New System.Drawing.Point(611, 151)
        Me.chkDiscPromByGroupAlway1.Name = "chkDiscPromByGroupAlway1"
        Me.chkDiscPromByGroupAlway1.Size = New System.Drawing.Size(20, 24)
        Me.chkDiscPromByGroupAlway1.TabIndex = 32
        Me.chkDiscPromByGroupAlway1.UseVisualStyleBackColor = True
        '
        'lbDiscPromByGroupEndDate1
        '
        Me.lbDiscPromByGroupEndDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByGroupEndDate1.Location = New System.Drawing.Point(520, 155)
        Me.lbDiscPromByGroupEndDate1.Name = "lbDiscPromByGroupEndDate1"
        Me.lbDiscPromByGroupEndDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByGroupEndDate1.TabIndex = 31
        Me.lbDiscPromByGroupEndDate1.Text = "lbDiscPromByGroupEndDate1"
        Me.lbDiscPromByGroupEndDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDiscPromByGroupStartDate1
        '
        Me.lbDiscPromByGroupStartDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByGroupStartDate1.Location = New System.Drawing.Point(439, 155)
        Me.lbDiscPromByGroupStartDate1.Name = "lbDiscPromByGroupStartDate1"
        Me.lbDiscPromByGroupStartDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByGroupStartDate1.TabIndex = 30
        Me.lbDiscPromByGroupStartDate1.Text = "lbDiscPromByGroupStartDate1"
        Me.lbDiscPromByGroupStartDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDiscPromByItemAlway3
        '
        Me.chkDiscPromByItemAlway3.Enabled = False
        Me.chkDiscPromByItemAlway3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDiscPromByItemAlway3.Location = New System.Drawing.Point(611, 89)
        Me.chkDiscPromByItemAlway3.Name = "chkDiscPromByItemAlway3"
        Me.chkDiscPromByItemAlway3.Size = New System.Drawing.Size(20, 24)
        Me.chkDiscPromByItemAlway3.TabIndex = 25
        Me.chkDiscPromByItemAlway3.UseVisualStyleBackColor = True
        '
        'lbDiscPromByItemEndDate3
        '
        Me.lbDiscPromByItemEndDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByItemEndDate3.Location = New System.Drawing.Point(520, 93)
        Me.lbDiscPromByItemEndDate3.Name = "lbDiscPromByItemEndDate3"
        Me.lbDiscPromByItemEndDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByItemEndDate3.TabIndex = 24
        Me.lbDiscPromByItemEndDate3.Text = "lbDiscPromByItemEndDate3"
        Me.lbDiscPromByItemEndDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDiscPromByItemStartDate3
        '
        Me.lbDiscPromByItemStartDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByItemStartDate3.Location = New System.Drawing.Point(439, 93)
        Me.lbDiscPromByItemStartDate3.Name = "lbDiscPromByItemStartDate3"
        Me.lbDiscPromByItemStartDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByItemStartDate3.TabIndex = 23
        Me.lbDiscPromByItemStartDate3.Text = "lbDiscPromByItemStartDate3"
        Me.lbDiscPromByItemStartDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDiscPromByItemAlway2
        '
        Me.chkDiscPromByItemAlway2.Enabled = False
        Me.chkDiscPromByItemAlway2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDiscPromByItemAlway2.Location = New System.Drawing.Point(611, 62)
        Me.chkDiscPromByItemAlway2.Name = "chkDiscPromByItemAlway2"
        Me.chkDiscPromByItemAlway2.Size = New System.Drawing.Size(20, 24)
        Me.chkDiscPromByItemAlway2.TabIndex = 18
        Me.chkDiscPromByItemAlway2.UseVisualStyleBackColor = True
        '
        'lbDiscPromByItemEndDate2
        '
        Me.lbDiscPromByItemEndDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByItemEndDate2.Location = New System.Drawing.Point(520, 66)
        Me.lbDiscPromByItemEndDate2.Name = "lbDiscPromByItemEndDate2"
        Me.lbDiscPromByItemEndDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByItemEndDate2.TabIndex = 17
        Me.lbDiscPromByItemEndDate2.Text = "lbDiscPromByItemEndDate2"
        Me.lbDiscPromByItemEndDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDiscPromByItemStartDate2
        '
        Me.lbDiscPromByItemStartDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByItemStartDate2.Location = New System.Drawing.Point(439, 66)
        Me.lbDiscPromByItemStartDate2.Name = "lbDiscPromByItemStartDate2"
        Me.lbDiscPromByItemStartDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByItemStartDate2.TabIndex = 16
        Me.lbDiscPromByItemStartDate2.Text = "lbDiscPromByItemStartDate2"
        Me.lbDiscPromByItemStartDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDiscPromByItemAlway1
        '
        Me.chkDiscPromByItemAlway1.Enabled = False
        Me.chkDiscPromByItemAlway1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDiscPromByItemAlway1.Location = New System.Drawing.Point(611, 36)
        Me.chkDiscPromByItemAlway1.Name = "chkDiscPromByItemAlway1"
        Me.chkDiscPromByItemAlway1.Size = New System.Drawing.Size(20, 24)
        Me.chkDiscPromByItemAlway1.TabIndex = 11
        Me.chkDiscPromByItemAlway1.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(597, 13)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(46, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Always"
        '
        'lbDiscPromByItemEndDate1
        '
        Me.lbDiscPromByItemEndDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByItemEndDate1.Location = New System.Drawing.Point(520, 40)
        Me.lbDiscPromByItemEndDate1.Name = "lbDiscPromByItemEndDate1"
        Me.lbDiscPromByItemEndDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByItemEndDate1.TabIndex = 10
        Me.lbDiscPromByItemEndDate1.Text = "lbDiscPromByItemEndDate1"
        Me.lbDiscPromByItemEndDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDiscPromByItemStartDate1
        '
        Me.lbDiscPromByItemStartDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByItemStartDate1.Location = New System.Drawing.Point(439, 40)
        Me.lbDiscPromByItemStartDate1.Name = "lbDiscPromByItemStartDate1"
        Me.lbDiscPromByItemStartDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbDiscPromByItemStartDate1.TabIndex = 9
        Me.lbDiscPromByItemStartDate1.Text = "lbDiscPromByItemStartDate1"
        Me.lbDiscPromByItemStartDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label14.Location = New System.Drawing.Point(517, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "End Date"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.Location = New System.Drawing.Point(438, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Start Date"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(220, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Description"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(113, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Promotion No."
        '
        'lbDiscPromByGroupDesc3
        '
        Me.lbDiscPromByGroupDesc3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByGroupDesc3.Location = New System.Drawing.Point(223, 208)
        Me.lbDiscPromByGroupDesc3.Name = "lbDiscPromByGroupDesc3"
        Me.lbDiscPromByGroupDesc3.Size = New System.Drawing.Size(210, 20)
        Me.lbDiscPromByGroupDesc3.TabIndex = 43
        Me.lbDiscPromByGroupDesc3.Text = "lbDiscPromByGroupDesc3"
        Me.lbDiscPromByGroupDesc3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDiscPromByGroup3
        '
        Me.btnLookupDiscPromByGroup3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDiscPromByGroup3.ImageIndex = 0
        Me.btnLookupDiscPromByGroup3.ImageList = Me.ImageList1
        Me.btnLookupDiscPromByGroup3.Location = New System.Drawing.Point(199, 207)
        Me.btnLookupDiscPromByGroup3.Name = "btnLookupDiscPromByGroup3"
        Me.btnLookupDiscPromByGroup3.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDiscPromByGroup3.TabIndex = 42
        Me.btnLookupDiscPromByGroup3.TabStop = False
        '
        'txtDiscPromByGroupNo3
        '
        Me.txtDiscPromByGroupNo3.BackColor = System.Drawing.Color.White
        Me.txtDiscPromByGroupNo3.Location = New System.Drawing.Point(116, 208)
        Me.txtDiscPromByGroupNo3.Name = "txtDiscPromByGroupNo3"
        Me.txtDiscPromByGroupNo3.Size = New System.Drawing.Size(81, 21)
        Me.txtDiscPromByGroupNo3.TabIndex = 41
        Me.txtDiscPromByGroupNo3.Text = "txtDiscPromByGroupNo3"
        '
        'lbDiscPromByGroupDesc2
        '
        Me.lbDiscPromByGroupDesc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByGroupDesc2.Location = New System.Drawing.Point(223, 182)
        Me.lbDiscPromByGroupDesc2.Name = "lbDiscPromByGroupDesc2"
        Me.lbDiscPromByGroupDesc2.Size = New System.Drawing.Size(210, 20)
        Me.lbDiscPromByGroupDesc2.TabIndex = 36
        Me.lbDiscPromByGroupDesc2.Text = "lbDiscPromByGroupDesc2"
        Me.lbDiscPromByGroupDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDiscPromByGroup2
        '
        Me.btnLookupDiscPromByGroup2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDiscPromByGroup2.ImageIndex = 0
        Me.btnLookupDiscPromByGroup2.ImageList = Me.ImageList1
        Me.btnLookupDiscPromByGroup2.Location = New System.Drawing.Point(199, 181)
        Me.btnLookupDiscPromByGroup2.Name = "btnLookupDiscPromByGroup2"
        Me.btnLookupDiscPromByGroup2.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDiscPromByGroup2.TabIndex = 35
        Me.btnLookupDiscPromByGroup2.TabStop = False
        '
        'txtDiscPromByGroupNo2
        '
        Me.txtDiscPromByGroupNo2.BackColor = System.Drawing.Color.White
        Me.txtDiscPromByGroupNo2.Location = New System.Drawing.Point(116, 182)
        Me.txtDiscPromByGroupNo2.Name = "txtDiscPromByGroupNo2"
        Me.txtDiscPromByGroupNo2.Size = New System.Drawing.Size(81, 21)
        Me.txtDiscPromByGroupNo2.TabIndex = 34
        Me.txtDiscPromByGroupNo2.Text = "txtDiscPromByGroupNo2"
        '
        'lbDiscPromByGroupDesc1
        '
        Me.lbDiscPromByGroupDesc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByGroupDesc1.Location = New System.Drawing.Point(223, 155)
        Me.lbDiscPromByGroupDesc1.Name = "lbDiscPromByGroupDesc1"
        Me.lbDiscPromByGroupDesc1.Size = New System.Drawing.Size(210, 20)
        Me.lbDiscPromByGroupDesc1.TabIndex = 29
        Me.lbDiscPromByGroupDesc1.Text = "lbDiscPromByGroupDesc1"
        Me.lbDiscPromByGroupDesc1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDiscPromByGroup1
        '
        Me.btnLookupDiscPromByGroup1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDiscPromByGroup1.ImageIndex = 0
        Me.btnLookupDiscPromByGroup1.ImageList = Me.ImageList1
        Me.btnLookupDiscPromByGroup1.Location = New System.Drawing.Point(199, 154)
        Me.btnLookupDiscPromByGroup1.Name = "btnLookupDiscPromByGroup1"
        Me.btnLookupDiscPromByGroup1.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDiscPromByGroup1.TabIndex = 28
        Me.btnLookupDiscPromByGroup1.TabStop = False
        '
        'txtDiscPromByGroupNo1
        '
        Me.txtDiscPromByGroupNo1.BackColor = System.Drawing.Color.Pink
        Me.txtDiscPromByGroupNo1.Location = New System.Drawing.Point(116, 155)
        Me.txtDiscPromByGroupNo1.Name = "txtDiscPromByGroupNo1"
        Me.txtDiscPromByGroupNo1.Size = New System.Drawing.Size(81, 21)
        Me.txtDiscPromByGroupNo1.TabIndex = 27
        Me.txtDiscPromByGroupNo1.Text = "txtDiscPromByGroupNo1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 158)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Group Set I"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbDiscPromByItemDesc3
        '
        Me.lbDiscPromByItemDesc3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByItemDesc3.Location = New System.Drawing.Point(223, 93)
        Me.lbDiscPromByItemDesc3.Name = "lbDiscPromByItemDesc3"
        Me.lbDiscPromByItemDesc3.Size = New System.Drawing.Size(210, 20)
        Me.lbDiscPromByItemDesc3.TabIndex = 22
        Me.lbDiscPromByItemDesc3.Text = "lbDiscPromByItemDesc3"
        Me.lbDiscPromByItemDesc3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDiscPromByItem3
        '
        Me.btnLookupDiscPromByItem3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDiscPromByItem3.ImageIndex = 0
        Me.btnLookupDiscPromByItem3.ImageList = Me.ImageList1
        Me.btnLookupDiscPromByItem3.Location = New System.Drawing.Point(199, 92)
        Me.btnLookupDiscPromByItem3.Name = "btnLookupDiscPromByItem3"
        Me.btnLookupDiscPromByItem3.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDiscPromByItem3.TabIndex = 21
        Me.btnLookupDiscPromByItem3.TabStop = False
        '
        'txtDiscPromByItemNo3
        '
        Me.txtDiscPromByItemNo3.BackColor = System.Drawing.Color.White
        Me.txtDiscPromByItemNo3.Location = New System.Drawing.Point(116, 93)
        Me.txtDiscPromByItemNo3.Name = "txtDiscPromByItemNo3"
        Me.txtDiscPromByItemNo3.Size = New System.Drawing.Size(81, 21)
        Me.txtDiscPromByItemNo3.TabIndex = 20
        Me.txtDiscPromByItemNo3.Text = "txtDiscPromByItemNo3"
        '
        'lbDiscPromByItemDesc2
        '
        Me.lbDiscPromByItemDesc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByItemDesc2.Location = New System.Drawing.Point(223, 66)
        Me.lbDiscPromByItemDesc2.Name = "lbDiscPromByItemDesc2"
        Me.lbDiscPromByItemDesc2.Size = New System.Drawing.Size(210, 20)
        Me.lbDiscPromByItemDesc2.TabIndex = 15
        Me.lbDiscPromByItemDesc2.Text = "lbDiscPromByItemDesc2"
        Me.lbDiscPromByItemDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDiscPromByItem2
        '
        Me.btnLookupDiscPromByItem2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDiscPromByItem2.ImageIndex = 0
        Me.btnLookupDiscPromByItem2.ImageList = Me.ImageList1
        Me.btnLookupDiscPromByItem2.Location = New System.Drawing.Point(199, 65)
        Me.btnLookupDiscPromByItem2.Name = "btnLookupDiscPromByItem2"
        Me.btnLookupDiscPromByItem2.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDiscPromByItem2.TabIndex = 14
        Me.btnLookupDiscPromByItem2.TabStop = False
        '
        'txtDiscPromByItemNo2
        '
        Me.txtDiscPromByItemNo2.BackColor = System.Drawing.Color.White
        Me.txtDiscPromByItemNo2.Location = New System.Drawing.Point(116, 66)
        Me.txtDiscPromByItemNo2.Name = "txtDiscPromByItemNo2"
        Me.txtDiscPromByItemNo2.Size = New System.Drawing.Size(81, 21)
        Me.txtDiscPromByItemNo2.TabIndex = 13
        Me.txtDiscPromByItemNo2.Text = "txtDiscPromByItemNo2"
        '
        'lbDiscPromByItemDesc1
        '
        Me.lbDiscPromByItemDesc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDiscPromByItemDesc1.Location = New System.Drawing.Point(223, 40)
        Me.lbDiscPromByItemDesc1.Name = "lbDiscPromByItemDesc1"
        Me.lbDiscPromByItemDesc1.Size = New System.Drawing.Size(210, 20)
        Me.lbDiscPromByItemDesc1.TabIndex = 8
        Me.lbDiscPromByItemDesc1.Text = "lbDiscPromByItemDesc1"
        Me.lbDiscPromByItemDesc1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDiscPromByItem1
        '
        Me.btnLookupDiscPromByItem1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDiscPromByItem1.ImageIndex = 0
        Me.btnLookupDiscPromByItem1.ImageList = Me.ImageList1
        Me.btnLookupDiscPromByItem1.Location = New System.Drawing.Point(199, 39)
        Me.btnLookupDiscPromByItem1.Name = "btnLookupDiscPromByItem1"
        Me.btnLookupDiscPromByItem1.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDiscPromByItem1.TabIndex = 7
        Me.btnLookupDiscPromByItem1.TabStop = False
        '
        'txtDiscPromByItemNo1
        '
        Me.txtDiscPromByItemNo1.BackColor = System.Drawing.Color.Pink
        Me.txtDiscPromByItemNo1.Location = New System.Drawing.Point(116, 40)
        Me.txtDiscPromByItemNo1.Name = "txtDiscPromByItemNo1"
        Me.txtDiscPromByItemNo1.Size = New System.Drawing.Size(81, 21)
        Me.txtDiscPromByItemNo1.TabIndex = 6
        Me.txtDiscPromByItemNo1.Text = "txtDiscPromByItemNo1"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(9, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Item Set I"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageFreeProm
        '
        Me.TabPageFreeProm.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPageFreeProm.Controls.Add(Me.chkFreePromByGroupAlway3)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByGroupEndDate3)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByGroupStartDate3)
        Me.TabPageFreeProm.Controls.Add(Me.chkFreePromByGroupAlway2)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByGroupEndDate2)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByGroupStartDate2)
        Me.TabPageFreeProm.Controls.Add(Me.chkFreePromByGroupAlway1)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByGroupEndDate1)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByGroupStartDate1)
        Me.TabPageFreeProm.Controls.Add(Me.chkFreePromByItemAlway3)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByItemEndDate3)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByItemStartDate3)
        Me.TabPageFreeProm.Controls.Add(Me.chkFreePromByItemAlway2)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByItemEndDate2)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByItemStartDate2)
        Me.TabPageFreeProm.Controls.Add(Me.chkFreePromByItemAlway1)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByItemEndDate1)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByItemStartDate1)
        Me.TabPageFreeProm.Controls.Add(Me.Label18)
        Me.TabPageFreeProm.Controls.Add(Me.Label20)
        Me.TabPageFreeProm.Controls.Add(Me.Label21)
        Me.TabPageFreeProm.Controls.Add(Me.Label17)
        Me.TabPageFreeProm.Controls.Add(Me.Label19)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByGroupDesc3)
        Me.TabPageFreeProm.Controls.Add(Me.btnLookupFreePromByGroup3)
        Me.TabPageFreeProm.Controls.Add(Me.txtFreePromByGroupNo3)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByGroupDesc2)
        Me.TabPageFreeProm.Controls.Add(Me.btnLookupFreePromByGroup2)
        Me.TabPageFreeProm.Controls.Add(Me.txtFreePromByGroupNo2)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByGroupDesc1)
        Me.TabPageFreeProm.Controls.Add(Me.btnLookupFreePromByGroup1)
        Me.TabPageFreeProm.Controls.Add(Me.txtFreePromByGroupNo1)
        Me.TabPageFreeProm.Controls.Add(Me.Label27)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByItemDesc3)
        Me.TabPageFreeProm.Controls.Add(Me.btnLookupFreePromByItem3)
        Me.TabPageFreeProm.Controls.Add(Me.txtFreePromByItemNo3)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByItemDesc2)
        Me.TabPageFreeProm.Controls.Add(Me.btnLookupFreePromByItem2)
        Me.TabPageFreeProm.Controls.Add(Me.txtFreePromByItemNo2)
        Me.TabPageFreeProm.Controls.Add(Me.lbFreePromByItemDesc1)
        Me.TabPageFreeProm.Controls.Add(Me.btnLookupFreePromByItem1)
        Me.TabPageFreeProm.Controls.Add(Me.txtFreePromByItemNo1)
        Me.TabPageFreeProm.Controls.Add(Me.Label30)
        Me.TabPageFreeProm.Location = New System.Drawing.Point(4, 22)
        Me.TabPageFreeProm.Name = "TabPageFreeProm"
        Me.TabPageFreeProm.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageFreeProm.Size = New System.Drawing.Size(654, 290)
        Me.TabPageFreeProm.TabIndex = 1
        Me.TabPageFreeProm.Text = "Promotion Set II"
        Me.TabPageFreeProm.UseVisualStyleBackColor = True
        '
        'chkFreePromByGroupAlway3
        '
        Me.chkFreePromByGroupAlway3.Enabled = False
        Me.chkFreePromByGroupAlway3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFreePromByGroupAlway3.Location = New System.Drawing.Point(611, 204)
        Me.chkFreePromByGroupAlway3.Name = "chkFreePromByGroupAlway3"
        Me.chkFreePromByGroupAlway3.Size = New System.Drawing.Size(20, 24)
        Me.chkFreePromByGroupAlway3.TabIndex = 46
        Me.chkFreePromByGroupAlway3.UseVisualStyleBackColor = True
        '
        'lbFreePromByGroupEndDate3
        '
        Me.lbFreePromByGroupEndDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByGroupEndDate3.Location = New System.Drawing.Point(520, 208)
        Me.lbFreePromByGroupEndDate3.Name = "lbFreePromByGroupEndDate3"
        Me.lbFreePromByGroupEndDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByGroupEndDate3.TabIndex = 45
        Me.lbFreePromByGroupEndDate3.Text = "lbFreePromByGroupEndDate3"
        Me.lbFreePromByGroupEndDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbFreePromByGroupStartDate3
        '
        Me.lbFreePromByGroupStartDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByGroupStartDate3.Location = New System.Drawing.Point(439, 208)
        Me.lbFreePromByGroupStartDate3.Name = "lbFreePromByGroupStartDate3"
        Me.lbFreePromByGroupStartDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByGroupStartDate3.TabIndex = 44
        Me.lbFreePromByGroupStartDate3.Text = "lbFreePromByGroupStartDate3"
        Me.lbFreePromByGroupStartDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFreePromByGroupAlway2
        '
        Me.chkFreePromByGroupAlway2.Enabled = False
        Me.chkFreePromByGroupAlway2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFreePromByGroupAlway2.Location = New System.Drawing.Point(611, 178)
        Me.chkFreePromByGroupAlway2.Name = "chkFreePromByGroupAlway2"
        Me.chkFreePromByGroupAlway2.Size = New System.Drawing.Size(20, 24)
        Me.chkFreePromByGroupAlway2.TabIndex = 39
        Me.chkFreePromByGroupAlway2.UseVisualStyleBackColor = True
        '
        'lbFreePromByGroupEndDate2
        '
        Me.lbFreePromByGroupEndDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByGroupEndDate2.Location = New System.Drawing.Point(520, 182)
        Me.lbFreePromByGroupEndDate2.Name = "lbFreePromByGroupEndDate2"
        Me.lbFreePromByGroupEndDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByGroupEndDate2.TabIndex = 38
        Me.lbFreePromByGroupEndDate2.Text = "lbFreePromByGroupEndDate2"
        Me.lbFreePromByGroupEndDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbFreePromByGroupStartDate2
        '
        Me.lbFreePromByGroupStartDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByGroupStartDate2.Location = New System.Drawing.Point(439, 182)
        Me.lbFreePromByGroupStartDate2.Name = "lbFreePromByGroupStartDate2"
        Me.lbFreePromByGroupStartDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByGroupStartDate2.TabIndex = 37
        Me.lbFreePromByGroupStartDate2.Text = "lbFreePromByGroupStartDate2"
        Me.lbFreePromByGroupStartDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFreePromByGroupAlway1
        '
        Me.chkFreePromByGroupAlway1.Enabled = False
        Me.chkFreePromByGroupAlway1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFreePromByGroupAlway1.Location = New System.Drawing.Point(611, 151)
        Me.chkFreePromByGroupAlway1.Name = "chkFreePromByGroupAlway1"
        Me.chkFreePromByGroupAlway1.Size = New System.Drawing.Size(20, 24)
        Me.chkFreePromByGroupAlway1.TabIndex = 32
        Me.chkFreePromByGroupAlway1.UseVisualStyleBackColor = True
        '
        'lbFreePromByGroupEndDate1
        '
        Me.lbFreePromByGroupEndDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByGroupEndDate1.Location = New System.Drawing.Point(520, 155)
        Me.lbFreePromByGroupEndDate1.Name = "lbFreePromByGroupEndDate1"
        Me.lbFreePromByGroupEndDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByGroupEndDate1.TabIndex = 31
        Me.lbFreePromByGroupEndDate1.Text = "lbFreePromByGroupEndDate1"
        Me.lbFreePromByGroupEndDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbFreePromByGroupStartDate1
        '
        Me.lbFreePromByGroupStartDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByGroupStartDate1.Location = New System.Drawing.Point(439, 155)
        Me.lbFreePromByGroupStartDate1.Name = "lbFreePromByGroupStartDate1"
        Me.lbFreePromByGroupStartDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByGroupStartDate1.TabIndex = 30
        Me.lbFreePromByGroupStartDate1.Text = "lbFreePromByGroupStartDate1"
        Me.lbFreePromByGroupStartDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFreePromByItemAlway3
        '
        Me.chkFreePromByItemAlway3.Enabled = False
        Me.chkFreePromByItemAlway3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFreePromByItemAlway3.Location = New System.Drawing.Point(611, 89)
        Me.chkFreePromByItemAlway3.Name = "chkFreePromByItemAlway3"
        Me.chkFreePromByItemAlway3.Size = New System.Drawing.Size(20, 24)
        Me.chkFreePromByItemAlway3.TabIndex = 25
        Me.chkFreePromByItemAlway3.UseVisualStyleBackColor = True
        '
        'lbFreePromByItemEndDate3
        '
        Me.lbFreePromByItemEndDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByItemEndDate3.Location = New System.Drawing.Point(520, 93)
        Me.lbFreePromByItemEndDate3.Name = "lbFreePromByItemEndDate3"
        Me.lbFreePromByItemEndDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByItemEndDate3.TabIndex = 24
        Me.lbFreePromByItemEndDate3.Text = "lbFreePromByItemEndDate3"
        Me.lbFreePromByItemEndDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbFreePromByItemStartDate3
        '
        Me.lbFreePromByItemStartDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByItemStartDate3.Location = New System.Drawing.Point(439, 93)
        Me.lbFreePromByItemStartDate3.Name = "lbFreePromByItemStartDate3"
        Me.lbFreePromByItemStartDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByItemStartDate3.TabIndex = 23
        Me.lbFreePromByItemStartDate3.Text = "lbFreePromByItemStartDate3"
        Me.lbFreePromByItemStartDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFreePromByItemAlway2
        '
        Me.chkFreePromByItemAlway2.Enabled = False
        Me.chkFreePromByItemAlway2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFreePromByItemAlway2.Location = New System.Drawing.Point(611, 62)
        Me.chkFreePromByItemAlway2.Name = "chkFreePromByItemAlway2"
        Me.chkFreePromByItemAlway2.Size = New System.Drawing.Size(20, 24)
        Me.chkFreePromByItemAlway2.TabIndex = 18
        Me.chkFreePromByItemAlway2.UseVisualStyleBackColor = True
        '
        'lbFreePromByItemEndDate2
        '
        Me.lbFreePromByItemEndDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByItemEndDate2.Location = New System.Drawing.Point(520, 66)
        Me.lbFreePromByItemEndDate2.Name = "lbFreePromByItemEndDate2"
        Me.lbFreePromByItemEndDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByItemEndDate2.TabIndex = 17
        Me.lbFreePromByItemEndDate2.Text = "lbFreePromByItemEndDate2"
        Me.lbFreePromByItemEndDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbFreePromByItemStartDate2
        '
        Me.lbFreePromByItemStartDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByItemStartDate2.Location = New System.Drawing.Point(439, 66)
        Me.lbFreePromByItemStartDate2.Name = "lbFreePromByItemStartDate2"
        Me.lbFreePromByItemStartDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByItemStartDate2.TabIndex = 16
        Me.lbFreePromByItemStartDate2.Text = "lbFreePromByItemStartDate2"
        Me.lbFreePromByItemStartDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFreePromByItemAlway1
        '
        Me.chkFreePromByItemAlway1.Enabled = False
        Me.chkFreePromByItemAlway1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFreePromByItemAlway1.Location = New System.Drawing.Point(611, 36)
        Me.chkFreePromByItemAlway1.Name = "chkFreePromByItemAlway1"
        Me.chkFreePromByItemAlway1.Size = New System.Drawing.Size(20, 24)
        Me.chkFreePromByItemAlway1.TabIndex = 11
        Me.chkFreePromByItemAlway1.UseVisualStyleBackColor = True
        '
        'lbFreePromByItemEndDate1
        '
        Me.lbFreePromByItemEndDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByItemEndDate1.Location = New System.Drawing.Point(520, 40)
        Me.lbFreePromByItemEndDate1.Name = "lbFreePromByItemEndDate1"
        Me.lbFreePromByItemEndDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByItemEndDate1.TabIndex = 10
        Me.lbFreePromByItemEndDate1.Text = "lbFreePromByItemEndDate1"
        Me.lbFreePromByItemEndDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbFreePromByItemStartDate1
        '
        Me.lbFreePromByItemStartDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByItemStartDate1.Location = New System.Drawing.Point(439, 40)
        Me.lbFreePromByItemStartDate1.Name = "lbFreePromByItemStartDate1"
        Me.lbFreePromByItemStartDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbFreePromByItemStartDate1.TabIndex = 9
        Me.lbFreePromByItemStartDate1.Text = "lbFreePromByItemStartDate1"
        Me.lbFreePromByItemStartDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(597, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Always"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.Location = New System.Drawing.Point(517, 13)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(60, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "End Date"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(438, 13)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Start Date"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(220, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Description"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label19.Location = New System.Drawing.Point(113, 13)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Promotion No."
        '
        'lbFreePromByGroupDesc3
        '
        Me.lbFreePromByGroupDesc3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByGroupDesc3.Location = New System.Drawing.Point(223, 208)
        Me.lbFreePromByGroupDesc3.Name = "lbFreePromByGroupDesc3"
        Me.lbFreePromByGroupDesc3.Size = New System.Drawing.Size(210, 20)
        Me.lbFreePromByGroupDesc3.TabIndex = 43
        Me.lbFreePromByGroupDesc3.Text = "lbFreePromByGroupDesc3"
        Me.lbFreePromByGroupDesc3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreePromByGroup3
        '
        Me.btnLookupFreePromByGroup3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreePromByGroup3.ImageIndex = 0
        Me.btnLookupFreePromByGroup3.ImageList = Me.ImageList1
        Me.btnLookupFreePromByGroup3.Location = New System.Drawing.Point(199, 207)
        Me.btnLookupFreePromByGroup3.Name = "btnLookupFreePromByGroup3"
        Me.btnLookupFreePromByGroup3.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreePromByGroup3.TabIndex = 42
        Me.btnLookupFreePromByGroup3.TabStop = False
        '
        'txtFreePromByGroupNo3
        '
        Me.txtFreePromByGroupNo3.BackColor = System.Drawing.Color.White
        Me.txtFreePromByGroupNo3.Location = New System.Drawing.Point(116, 208)
        Me.txtFreePromByGroupNo3.Name = "txtFreePromByGroupNo3"
        Me.txtFreePromByGroupNo3.Size = New System.Drawing.Size(81, 21)
        Me.txtFreePromByGroupNo3.TabIndex = 41
        Me.txtFreePromByGroupNo3.Text = "txtFreePromByGroupNo3"
        '
        'lbFreePromByGroupDesc2
        '
        Me.lbFreePromByGroupDesc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByGroupDesc2.Location = New System.Drawing.Point(223, 182)
        Me.lbFreePromByGroupDesc2.Name = "lbFreePromByGroupDesc2"
        Me.lbFreePromByGroupDesc2.Size = New System.Drawing.Size(210, 20)
        Me.lbFreePromByGroupDesc2.TabIndex = 36
        Me.lbFreePromByGroupDesc2.Text = "lbFreePromByGroupDesc2"
        Me.lbFreePromByGroupDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreePromByGroup2
        '
        Me.btnLookupFreePromByGroup2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreePromByGroup2.ImageIndex = 0
        Me.btnLookupFreePromByGroup2.ImageList = Me.ImageList1
        Me.btnLookupFreePromByGroup2.Location = New System.Drawing.Point(199, 181)
        Me.btnLookupFreePromByGroup2.Name = "btnLookupFreePromByGroup2"
        Me.btnLookupFreePromByGroup2.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreePromByGroup2.TabIndex = 35
        Me.btnLookupFreePromByGroup2.TabStop = False
        '
        'txtFreePromByGroupNo2
        '
        Me.txtFreePromByGroupNo2.BackColor = System.Drawing.Color.White
        Me.txtFreePromByGroupNo2.Location = New System.Drawing.Point(116, 182)
        Me.txtFreePromByGroupNo2.Name = "txtFreePromByGroupNo2"
        Me.txtFreePromByGroupNo2.Size = New System.Drawing.Size(81, 21)
        Me.txtFreePromByGroupNo2.TabIndex = 34
        Me.txtFreePromByGroupNo2.Text = "txtFreePromByGroupNo2"
        '
        'lbFreePromByGroupDesc1
        '
        Me.lbFreePromByGroupDesc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByGroupDesc1.Location = New System.Drawing.Point(223, 155)
        Me.lbFreePromByGroupDesc1.Name = "lbFreePromByGroupDesc1"
        Me.lbFreePromByGroupDesc1.Size = New System.Drawing.Size(210, 20)
        Me.lbFreePromByGroupDesc1.TabIndex = 29
        Me.lbFreePromByGroupDesc1.Text = "lbFreePromByGroupDesc1"
        Me.lbFreePromByGroupDesc1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreePromByGroup1
        '
        Me.btnLookupFreePromByGroup1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreePromByGroup1.ImageIndex = 0
        Me.btnLookupFreePromByGroup1.ImageList = Me.ImageList1
        Me.btnLookupFreePromByGroup1.Location = New System.Drawing.Point(199, 154)
        Me.btnLookupFreePromByGroup1.Name = "btnLookupFreePromByGroup1"
        Me.btnLookupFreePromByGroup1.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreePromByGroup1.TabIndex = 28
        Me.btnLookupFreePromByGroup1.TabStop = False
        '
        'txtFreePromByGroupNo1
        '
        Me.txtFreePromByGroupNo1.BackColor = System.Drawing.Color.Pink
        Me.txtFreePromByGroupNo1.Location = New System.Drawing.Point(116, 155)
        Me.txtFreePromByGroupNo1.Name = "txtFreePromByGroupNo1"
        Me.txtFreePromByGroupNo1.Size = New System.Drawing.Size(81, 21)
        Me.txtFreePromByGroupNo1.TabIndex = 27
        Me.txtFreePromByGroupNo1.Text = "txtFreePromByGroupNo1"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(13, 158)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(97, 13)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Group Set II"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbFreePromByItemDesc3
        '
        Me.lbFreePromByItemDesc3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByItemDesc3.Location = New System.Drawing.Point(223, 93)
        Me.lbFreePromByItemDesc3.Name = "lbFreePromByItemDesc3"
        Me.lbFreePromByItemDesc3.Size = New System.Drawing.Size(210, 20)
        Me.lbFreePromByItemDesc3.TabIndex = 22
        Me.lbFreePromByItemDesc3.Text = "lbFreePromByItemDesc3"
        Me.lbFreePromByItemDesc3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreePromByItem3
        '
        Me.btnLookupFreePromByItem3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreePromByItem3.ImageIndex = 0
        Me.btnLookupFreePromByItem3.ImageList = Me.ImageList1
        Me.btnLookupFreePromByItem3.Location = New System.Drawing.Point(199, 92)
        Me.btnLookupFreePromByItem3.Name = "btnLookupFreePromByItem3"
        Me.btnLookupFreePromByItem3.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreePromByItem3.TabIndex = 21
        Me.btnLookupFreePromByItem3.TabStop = False
        '
        'txtFreePromByItemNo3
        '
        Me.txtFreePromByItemNo3.BackColor = System.Drawing.Color.White
        Me.txtFreePromByItemNo3.Location = New System.Drawing.Point(116, 93)
        Me.txtFreePromByItemNo3.Name = "txtFreePromByItemNo3"
        Me.txtFreePromByItemNo3.Size = New System.Drawing.Size(81, 21)
        Me.txtFreePromByItemNo3.TabIndex = 20
        Me.txtFreePromByItemNo3.Text = "txtFreePromByItemNo3"
        '
        'lbFreePromByItemDesc2
        '
        Me.lbFreePromByItemDesc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByItemDesc2.Location = New System.Drawing.Point(223, 66)
        Me.lbFreePromByItemDesc2.Name = "lbFreePromByItemDesc2"
        Me.lbFreePromByItemDesc2.Size = New System.Drawing.Size(210, 20)
        Me.lbFreePromByItemDesc2.TabIndex = 15
        Me.lbFreePromByItemDesc2.Text = "lbFreePromByItemDesc2"
        Me.lbFreePromByItemDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreePromByItem2
        '
        Me.btnLookupFreePromByItem2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreePromByItem2.ImageIndex = 0
        Me.btnLookupFreePromByItem2.ImageList = Me.ImageList1
        Me.btnLookupFreePromByItem2.Location = New System.Drawing.Point(199, 65)
        Me.btnLookupFreePromByItem2.Name = "btnLookupFreePromByItem2"
        Me.btnLookupFreePromByItem2.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreePromByItem2.TabIndex = 14
        Me.btnLookupFreePromByItem2.TabStop = False
        '
        'txtFreePromByItemNo2
        '
        Me.txtFreePromByItemNo2.BackColor = System.Drawing.Color.White
        Me.txtFreePromByItemNo2.Location = New System.Drawing.Point(116, 66)
        Me.txtFreePromByItemNo2.Name = "txtFreePromByItemNo2"
        Me.txtFreePromByItemNo2.Size = New System.Drawing.Size(81, 21)
        Me.txtFreePromByItemNo2.TabIndex = 13
        Me.txtFreePromByItemNo2.Text = "txtFreePromByItemNo2"
        '
        'lbFreePromByItemDesc1
        '
        Me.lbFreePromByItemDesc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbFreePromByItemDesc1.Location = New System.Drawing.Point(223, 40)
        Me.lbFreePromByItemDesc1.Name = "lbFreePromByItemDesc1"
        Me.lbFreePromByItemDesc1.Size = New System.Drawing.Size(210, 20)
        Me.lbFreePromByItemDesc1.TabIndex = 8
        Me.lbFreePromByItemDesc1.Text = "lbFreePromByItemDesc1"
        Me.lbFreePromByItemDesc1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupFreePromByItem1
        '
        Me.btnLookupFreePromByItem1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupFreePromByItem1.ImageIndex = 0
        Me.btnLookupFreePromByItem1.ImageList = Me.ImageList1
        Me.btnLookupFreePromByItem1.Location = New System.Drawing.Point(199, 39)
        Me.btnLookupFreePromByItem1.Name = "btnLookupFreePromByItem1"
        Me.btnLookupFreePromByItem1.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupFreePromByItem1.TabIndex = 7
        Me.btnLookupFreePromByItem1.TabStop = False
        '
        'txtFreePromByItemNo1
        '
        Me.txtFreePromByItemNo1.BackColor = System.Drawing.Color.Pink
        Me.txtFreePromByItemNo1.Location = New System.Drawing.Point(116, 40)
        Me.txtFreePromByItemNo1.Name = "txtFreePromByItemNo1"
        Me.txtFreePromByItemNo1.Size = New System.Drawing.Size(81, 21)
        Me.txtFreePromByItemNo1.TabIndex = 6
        Me.txtFreePromByItemNo1.Text = "txtFreePromByItemNo1"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(10, 43)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(100, 13)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "Item Set II"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageDirectShipProm
        '
        Me.TabPageDirectShipProm.BackColor = System.Drawing.Color.Linen
        Me.TabPageDirectShipProm.Controls.Add(Me.chkDirectShipPromByGroupAlway3)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByGroupEndDate3)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByGroupStartDate3)
        Me.TabPageDirectShipProm.Controls.Add(Me.chkDirectShipPromByGroupAlway2)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByGroupEndDate2)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByGroupStartDate2)
        Me.TabPageDirectShipProm.Controls.Add(Me.chkDirectShipPromByGroupAlway1)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByGroupEndDate1)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByGroupStartDate1)
        Me.TabPageDirectShipProm.Controls.Add(Me.chkDirectShipPromByItemAlway3)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByItemEndDate3)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByItemStartDate3)
        Me.TabPageDirectShipProm.Controls.Add(Me.chkDirectShipPromByItemAlway2)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByItemEndDate2)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByItemStartDate2)
        Me.TabPageDirectShipProm.Controls.Add(Me.chkDirectShipPromByItemAlway1)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label34)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByItemEndDate1)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByItemStartDate1)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label37)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label38)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label39)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label40)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByGroupDesc3)
        Me.TabPageDirectShipProm.Controls.Add(Me.btnLookupDirectShipPromByGroup3)
        Me.TabPageDirectShipProm.Controls.Add(Me.txtDirectShipPromByGroupNo3)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label42)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByGroupDesc2)
        Me.TabPageDirectShipProm.Controls.Add(Me.btnLookupDirectShipPromByGroup2)
        Me.TabPageDirectShipProm.Controls.Add(Me.txtDirectShipPromByGroupNo2)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label44)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByGroupDesc1)
        Me.TabPageDirectShipProm.Controls.Add(Me.btnLookupDirectShipPromByGroup1)
        Me.TabPageDirectShipProm.Controls.Add(Me.txtDirectShipPromByGroupNo1)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label46)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByItemDesc3)
        Me.TabPageDirectShipProm.Controls.Add(Me.btnLookupDirectShipPromByItem3)
        Me.TabPageDirectShipProm.Controls.Add(Me.txtDirectShipPromByItemNo3)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label48)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByItemDesc2)
        Me.TabPageDirectShipProm.Controls.Add(Me.btnLookupDirectShipPromByItem2)
        Me.TabPageDirectShipProm.Controls.Add(Me.txtDirectShipPromByItemNo2)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label50)
        Me.TabPageDirectShipProm.Controls.Add(Me.lbDirectShipPromByItemDesc1)
        Me.TabPageDirectShipProm.Controls.Add(Me.btnLookupDirectShipPromByItem1)
        Me.TabPageDirectShipProm.Controls.Add(Me.txtDirectShipPromByItemNo1)
        Me.TabPageDirectShipProm.Controls.Add(Me.Label52)
        Me.TabPageDirectShipProm.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDirectShipProm.Name = "TabPageDirectShipProm"
        Me.TabPageDirectShipProm.Size = New System.Drawing.Size(654, 290)
        Me.TabPageDirectShipProm.TabIndex = 2
        Me.TabPageDirectShipProm.Text = "Direct Ship Promotion"
        Me.TabPageDirectShipProm.UseVisualStyleBackColor = True
        '
        'chkDirectShipPromByGroupAlway3
        '
        Me.chkDirectShipPromByGroupAlway3.Enabled = False
        Me.chkDirectShipPromByGroupAlway3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDirectShipPromByGroupAlway3.Location = New System.Drawing.Point(611, 204)
        Me.chkDirectShipPromByGroupAlway3.Name = "chkDirectShipPromByGroupAlway3"
        Me.chkDirectShipPromByGroupAlway3.Size = New System.Drawing.Size(20, 24)
        Me.chkDirectShipPromByGroupAlway3.TabIndex = 93
        Me.chkDirectShipPromByGroupAlway3.UseVisualStyleBackColor = True
        '
        'lbDirectShipPromByGroupEndDate3
        '
        Me.lbDirectShipPromByGroupEndDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByGroupEndDate3.Location = New System.Drawing.Point(520, 208)
        Me.lbDirectShipPromByGroupEndDate3.Name = "lbDirectShipPromByGroupEndDate3"
        Me.lbDirectShipPromByGroupEndDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByGroupEndDate3.TabIndex = 92
        Me.lbDirectShipPromByGroupEndDate3.Text = "lbDirectShipPromByGroupEndDate3"
        Me.lbDirectShipPromByGroupEndDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDirectShipPromByGroupStartDate3
        '
        Me.lbDirectShipPromByGroupStartDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByGroupStartDate3.Location = New System.Drawing.Point(439, 208)
        Me.lbDirectShipPromByGroupStartDate3.Name = "lbDirectShipPromByGroupStartDate3"
        Me.lbDirectShipPromByGroupStartDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByGroupStartDate3.TabIndex = 91
        Me.lbDirectShipPromByGroupStartDate3.Text = "lbDirectShipPromByGroupStartDate3"
        Me.lbDirectShipPromByGroupStartDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDirectShipPromByGroupAlway2
        '
        Me.chkDirectShipPromByGroupAlway2.Enabled = False
        Me.chkDirectShipPromByGroupAlway2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDirectShipPromByGroupAlway2.Location = New System.Drawing.Point(611, 178)
        Me.chkDirectShipPromByGroupAlway2.Name = "chkDirectShipPromByGroupAlway2"
        Me.chkDirectShipPromByGroupAlway2.Size = New System.Drawing.Size(20, 24)
        Me.chkDirectShipPromByGroupAlway2.TabIndex = 86
        Me.chkDirectShipPromByGroupAlway2.UseVisualStyleBackColor = True
        '
        'lbDirectShipPromByGroupEndDate2
        '
        Me.lbDirectShipPromByGroupEndDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByGroupEndDate2.Location = New System.Drawing.Point(520, 182)
        Me.lbDirectShipPromByGroupEndDate2.Name = "lbDirectShipPromByGroupEndDate2"
        Me.lbDirectShipPromByGroupEndDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByGroupEndDate2.TabIndex = 85
        Me.lbDirectShipPromByGroupEndDate2.Text = "lbDirectShipPromByGroupEndDate2"
        Me.lbDirectShipPromByGroupEndDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDirectShipPromByGroupStartDate2
        '
        Me.lbDirectShipPromByGroupStartDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByGroupStartDate2.Location = New System.Drawing.Point(439, 182)
        Me.lbDirectShipPromByGroupStartDate2.Name = "lbDirectShipPromByGroupStartDate2"
        Me.lbDirectShipPromByGroupStartDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByGroupStartDate2.TabIndex = 84
        Me.lbDirectShipPromByGroupStartDate2.Text = "lbDirectShipPromByGroupStartDate2"
        Me.lbDirectShipPromByGroupStartDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDirectShipPromByGroupAlway1
        '
        Me.chkDirectShipPromByGroupAlway1.Enabled = False
        Me.chkDirectShipPromByGroupAlway1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDirectShipPromByGroupAlway1.Location = New System.Drawing.Point(611, 151)
        Me.chkDirectShipPromByGroupAlway1.Name = "chkDirectShipPromByGroupAlway1"
        Me.chkDirectShipPromByGroupAlway1.Size = New System.Drawing.Size(20, 24)
        Me.chkDirectShipPromByGroupAlway1.TabIndex = 79
        Me.chkDirectShipPromByGroupAlway1.UseVisualStyleBackColor = True
        '
        'lbDirectShipPromByGroupEndDate1
        '
        Me.lbDirectShipPromByGroupEndDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByGroupEndDate1.Location = New System.Drawing.Point(520, 155)
        Me.lbDirectShipPromByGroupEndDate1.Name = "lbDirectShipPromByGroupEndDate1"
        Me.lbDirectShipPromByGroupEndDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByGroupEndDate1.TabIndex = 78
        Me.lbDirectShipPromByGroupEndDate1.Text = "lbDirectShipPromByGroupEndDate1"
        Me.lbDirectShipPromByGroupEndDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDirectShipPromByGroupStartDate1
        '
        Me.lbDirectShipPromByGroupStartDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByGroupStartDate1.Location = New System.Drawing.Point(439, 155)
        Me.lbDirectShipPromByGroupStartDate1.Name = "lbDirectShipPromByGroupStartDate1"
        Me.lbDirectShipPromByGroupStartDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByGroupStartDate1.TabIndex = 77
        Me.lbDirectShipPromByGroupStartDate1.Text = "lbDirectShipPromByGroupStartDate1"
        Me.lbDirectShipPromByGroupStartDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDirectShipPromByItemAlway3
        '
        Me.chkDirectShipPromByItemAlway3.Enabled = False
        Me.chkDirectShipPromByItemAlway3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDirectShipPromByItemAlway3.Location = New System.Drawing.Point(611, 89)
        Me.chkDirectShipPromByItemAlway3.Name = "chkDirectShipPromByItemAlway3"
        Me.chkDirectShipPromByItemAlway3.Size = New System.Drawing.Size(20, 24)
        Me.chkDirectShipPromByItemAlway3.TabIndex = 72
        Me.chkDirectShipPromByItemAlway3.UseVisualStyleBackColor = True
        '
        'lbDirectShipPromByItemEndDate3
        '
        Me.lbDirectShipPromByItemEndDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByItemEndDate3.Location = New System.Drawing.Point(520, 93)
        Me.lbDirectShipPromByItemEndDate3.Name = "lbDirectShipPromByItemEndDate3"
        Me.lbDirectShipPromByItemEndDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByItemEndDate3.TabIndex = 71
        Me.lbDirectShipPromByItemEndDate3.Text = "lbDirectShipPromByItemEndDate3"
        Me.lbDirectShipPromByItemEndDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDirectShipPromByItemStartDate3
        '
        Me.lbDirectShipPromByItemStartDate3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByItemStartDate3.Location = New System.Drawing.Point(439, 93)
        Me.lbDirectShipPromByItemStartDate3.Name = "lbDirectShipPromByItemStartDate3"
        Me.lbDirectShipPromByItemStartDate3.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByItemStartDate3.TabIndex = 70
        Me.lbDirectShipPromByItemStartDate3.Text = "lbDirectShipPromByItemStartDate3"
        Me.lbDirectShipPromByItemStartDate3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDirectShipPromByItemAlway2
        '
        Me.chkDirectShipPromByItemAlway2.Enabled = False
        Me.chkDirectShipPromByItemAlway2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDirectShipPromByItemAlway2.Location = New System.Drawing.Point(611, 62)
        Me.chkDirectShipPromByItemAlway2.Name = "chkDirectShipPromByItemAlway2"
        Me.chkDirectShipPromByItemAlway2.Size = New System.Drawing.Size(20, 24)
        Me.chkDirectShipPromByItemAlway2.TabIndex = 65
        Me.chkDirectShipPromByItemAlway2.UseVisualStyleBackColor = True
        '
        'lbDirectShipPromByItemEndDate2
        '
        Me.lbDirectShipPromByItemEndDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByItemEndDate2.Location = New System.Drawing.Point(520, 66)
        Me.lbDirectShipPromByItemEndDate2.Name = "lbDirectShipPromByItemEndDate2"
        Me.lbDirectShipPromByItemEndDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByItemEndDate2.TabIndex = 64
        Me.lbDirectShipPromByItemEndDate2.Text = "lbDirectShipPromByItemEndDate2"
        Me.lbDirectShipPromByItemEndDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDirectShipPromByItemStartDate2
        '
        Me.lbDirectShipPromByItemStartDate2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByItemStartDate2.Location = New System.Drawing.Point(439, 66)
        Me.lbDirectShipPromByItemStartDate2.Name = "lbDirectShipPromByItemStartDate2"
        Me.lbDirectShipPromByItemStartDate2.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByItemStartDate2.TabIndex = 63
        Me.lbDirectShipPromByItemStartDate2.Text = "lbDirectShipPromByItemStartDate2"
        Me.lbDirectShipPromByItemStartDate2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDirectShipPromByItemAlway1
        '
        Me.chkDirectShipPromByItemAlway1.Enabled = False
        Me.chkDirectShipPromByItemAlway1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDirectShipPromByItemAlway1.Location = New System.Drawing.Point(611, 36)
        Me.chkDirectShipPromByItemAlway1.Name = "chkDirectShipPromByItemAlway1"
        Me.chkDirectShipPromByItemAlway1.Size = New System.Drawing.Size(20, 24)
        Me.chkDirectShipPromByItemAlway1.TabIndex = 58
        Me.chkDirectShipPromByItemAlway1.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label34.Location = New System.Drawing.Point(597, 13)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(46, 13)
        Me.Label34.TabIndex = 51
        Me.Label34.Text = "Always"
        '
        'lbDirectShipPromByItemEndDate1
        '
        Me.lbDirectShipPromByItemEndDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByItemEndDate1.Location = New System.Drawing.Point(520, 40)
        Me.lbDirectShipPromByItemEndDate1.Name = "lbDirectShipPromByItemEndDate1"
        Me.lbDirectShipPromByItemEndDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByItemEndDate1.TabIndex = 57
        Me.lbDirectShipPromByItemEndDate1.Text = "lbDirectShipPromByItemEndDate1"
        Me.lbDirectShipPromByItemEndDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDirectShipPromByItemStartDate1
        '
        Me.lbDirectShipPromByItemStartDate1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByItemStartDate1.Location = New System.Drawing.Point(439, 40)
        Me.lbDirectShipPromByItemStartDate1.Name = "lbDirectShipPromByItemStartDate1"
        Me.lbDirectShipPromByItemStartDate1.Size = New System.Drawing.Size(75, 20)
        Me.lbDirectShipPromByItemStartDate1.TabIndex = 56
        Me.lbDirectShipPromByItemStartDate1.Text = "lbDirectShipPromByItemStartDate1"
        Me.lbDirectShipPromByItemStartDate1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label37.Location = New System.Drawing.Point(517, 13)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(60, 13)
        Me.Label37.TabIndex = 50
        Me.Label37.Text = "End Date"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label38.Location = New System.Drawing.Point(438, 13)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(65, 13)
        Me.Label38.TabIndex = 49
        Me.Label38.Text = "Start Date"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label39.Location = New System.Drawing.Point(220, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(71, 13)
        Me.Label39.TabIndex = 48
        Me.Label39.Text = "Description"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label40.Location = New System.Drawing.Point(113, 13)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(87, 13)
        Me.Label40.TabIndex = 47
        Me.Label40.Text = "Promotion No."
        '
        'lbDirectShipPromByGroupDesc3
        '
        Me.lbDirectShipPromByGroupDesc3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByGroupDesc3.Location = New System.Drawing.Point(223, 208)
        Me.lbDirectShipPromByGroupDesc3.Name = "lbDirectShipPromByGroupDesc3"
        Me.lbDirectShipPromByGroupDesc3.Size = New System.Drawing.Size(210, 20)
        Me.lbDirectShipPromByGroupDesc3.TabIndex = 90
        Me.lbDirectShipPromByGroupDesc3.Text = "lbDirectShipPromByGroupDesc3"
        Me.lbDirectShipPromByGroupDesc3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDirectShipPromByGroup3
        '
        Me.btnLookupDirectShipPromByGroup3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDirectShipPromByGroup3.ImageIndex = 0
        Me.btnLookupDirectShipPromByGroup3.ImageList = Me.ImageList1
        Me.btnLookupDirectShipPromByGroup3.Location = New System.Drawing.Point(199, 207)
        Me.btnLookupDirectShipPromByGroup3.Name = "btnLookupDirectShipPromByGroup3"
        Me.btnLookupDirectShipPromByGroup3.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDirectShipPromByGroup3.TabIndex = 89
        Me.btnLookupDirectShipPromByGroup3.TabStop = False
        '
        'txtDirectShipPromByGroupNo3
        '
        Me.txtDirectShipPromByGroupNo3.BackColor = System.Drawing.Color.White
        Me.txtDirectShipPromByGroupNo3.Location = New System.Drawing.Point(116, 208)
        Me.txtDirectShipPromByGroupNo3.Name = "txtDirectShipPromByGroupNo3"
        Me.txtDirectShipPromByGroupNo3.Size = New System.Drawing.Size(81, 21)
        Me.txtDirectShipPromByGroupNo3.TabIndex = 88
        Me.txtDirectShipPromByGroupNo3.Text = "txtDirectShipPromByGroupNo3"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(7, 211)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(114, 13)
        Me.Label42.TabIndex = 87
        Me.Label42.Text = "Direct Ship By Group 3"
        '
        'lbDirectShipPromByGroupDesc2
        '
        Me.lbDirectShipPromByGroupDesc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByGroupDesc2.Location = New System.Drawing.Point(223, 182)
        Me.lbDirectShipPromByGroupDesc2.Name = "lbDirectShipPromByGroupDesc2"
        Me.lbDirectShipPromByGroupDesc2.Size = New System.Drawing.Size(210, 20)
        Me.lbDirectShipPromByGroupDesc2.TabIndex = 83
        Me.lbDirectShipPromByGroupDesc2.Text = "lbDirectShipPromByGroupDesc2"
        Me.lbDirectShipPromByGroupDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDirectShipPromByGroup2
        '
        Me.btnLookupDirectShipPromByGroup2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDirectShipPromByGroup2.ImageIndex = 0
        Me.btnLookupDirectShipPromByGroup2.ImageList = Me.ImageList1
        Me.btnLookupDirectShipPromByGroup2.Location = New System.Drawing.Point(199, 181)
        Me.btnLookupDirectShipPromByGroup2.Name = "btnLookupDirectShipPromByGroup2"
        Me.btnLookupDirectShipPromByGroup2.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDirectShipPromByGroup2.TabIndex = 82
        Me.btnLookupDirectShipPromByGroup2.TabStop = False
        '
        'txtDirectShipPromByGroupNo2
        '
        Me.txtDirectShipPromByGroupNo2.BackColor = System.Drawing.Color.White
        Me.txtDirectShipPromByGroupNo2.Location = New System.Drawing.Point(116, 182)
        Me.txtDirectShipPromByGroupNo2.Name = "txtDirectShipPromByGroupNo2"
        Me.txtDirectShipPromByGroupNo2.Size = New System.Drawing.Size(81, 21)
        Me.txtDirectShipPromByGroupNo2.TabIndex = 81
        Me.txtDirectShipPromByGroupNo2.Text = "txtDirectShipPromByGroupNo2"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(7, 185)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(114, 13)
        Me.Label44.TabIndex = 80
        Me.Label44.Text = "Direct Ship By Group 2"
        '
        'lbDirectShipPromByGroupDesc1
        '
        Me.lbDirectShipPromByGroupDesc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByGroupDesc1.Location = New System.Drawing.Point(223, 155)
        Me.lbDirectShipPromByGroupDesc1.Name = "lbDirectShipPromByGroupDesc1"
        Me.lbDirectShipPromByGroupDesc1.Size = New System.Drawing.Size(210, 20)
        Me.lbDirectShipPromByGroupDesc1.TabIndex = 76
        Me.lbDirectShipPromByGroupDesc1.Text = "lbDirectShipPromByGroupDesc1"
        Me.lbDirectShipPromByGroupDesc1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDirectShipPromByGroup1
        '
        Me.btnLookupDirectShipPromByGroup1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDirectShipPromByGroup1.ImageIndex = 0
        Me.btnLookupDirectShipPromByGroup1.ImageList = Me.ImageList1
        Me.btnLookupDirectShipPromByGroup1.Location = New System.Drawing.Point(199, 154)
        Me.btnLookupDirectShipPromByGroup1.Name = "btnLookupDirectShipPromByGroup1"
        Me.btnLookupDirectShipPromByGroup1.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDirectShipPromByGroup1.TabIndex = 75
        Me.btnLookupDirectShipPromByGroup1.TabStop = False
        '
        'txtDirectShipPromByGroupNo1
        '
        Me.txtDirectShipPromByGroupNo1.BackColor = System.Drawing.Color.Pink
        Me.txtDirectShipPromByGroupNo1.Location = New System.Drawing.Point(116, 155)
        Me.txtDirectShipPromByGroupNo1.Name = "txtDirectShipPromByGroupNo1"
        Me.txtDirectShipPromByGroupNo1.Size = New System.Drawing.Size(81, 21)
        Me.txtDirectShipPromByGroupNo1.TabIndex = 74
        Me.txtDirectShipPromByGroupNo1.Text = "txtDirectShipPromByGroupNo1"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(7, 158)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(120, 13)
        Me.Label46.TabIndex = 73
        Me.Label46.Text = "Direct Ship By Group 1  "
        '
        'lbDirectShipPromByItemDesc3
        '
        Me.lbDirectShipPromByItemDesc3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByItemDesc3.Location = New System.Drawing.Point(223, 93)
        Me.lbDirectShipPromByItemDesc3.Name = "lbDirectShipPromByItemDesc3"
        Me.lbDirectShipPromByItemDesc3.Size = New System.Drawing.Size(210, 20)
        Me.lbDirectShipPromByItemDesc3.TabIndex = 69
        Me.lbDirectShipPromByItemDesc3.Text = "lbDirectShipPromByItemDesc3"
        Me.lbDirectShipPromByItemDesc3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDirectShipPromByItem3
        '
        Me.btnLookupDirectShipPromByItem3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDirectShipPromByItem3.ImageIndex = 0
        Me.btnLookupDirectShipPromByItem3.ImageList = Me.ImageList1
        Me.btnLookupDirectShipPromByItem3.Location = New System.Drawing.Point(199, 92)
        Me.btnLookupDirectShipPromByItem3.Name = "btnLookupDirectShipPromByItem3"
        Me.btnLookupDirectShipPromByItem3.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDirectShipPromByItem3.TabIndex = 68
        Me.btnLookupDirectShipPromByItem3.TabStop = False
        '
        'txtDirectShipPromByItemNo3
        '
        Me.txtDirectShipPromByItemNo3.BackColor = System.Drawing.Color.White
        Me.txtDirectShipPromByItemNo3.Location = New System.Drawing.Point(116, 93)
        Me.txtDirectShipPromByItemNo3.Name = "txtDirectShipPromByItemNo3"
        Me.txtDirectShipPromByItemNo3.Size = New System.Drawing.Size(81, 21)
        Me.txtDirectShipPromByItemNo3.TabIndex = 67
        Me.txtDirectShipPromByItemNo3.Text = "txtDirectShipPromByItemNo3"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(7, 96)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(107, 13)
        Me.Label48.TabIndex = 66
        Me.Label48.Text = "Direct Ship By Item 3"
        '
        'lbDirectShipPromByItemDesc2
        '
        Me.lbDirectShipPromByItemDesc2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByItemDesc2.Location = New System.Drawing.Point(223, 66)
        Me.lbDirectShipPromByItemDesc2.Name = "lbDirectShipPromByItemDesc2"
        Me.lbDirectShipPromByItemDesc2.Size = New System.Drawing.Size(210, 20)
        Me.lbDirectShipPromByItemDesc2.TabIndex = 62
        Me.lbDirectShipPromByItemDesc2.Text = "lbDirectShipPromByItemDesc2"
        Me.lbDirectShipPromByItemDesc2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDirectShipPromByItem2
        '
        Me.btnLookupDirectShipPromByItem2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDirectShipPromByItem2.ImageIndex = 0
        Me.btnLookupDirectShipPromByItem2.ImageList = Me.ImageList1
        Me.btnLookupDirectShipPromByItem2.Location = New System.Drawing.Point(199, 65)
        Me.btnLookupDirectShipPromByItem2.Name = "btnLookupDirectShipPromByItem2"
        Me.btnLookupDirectShipPromByItem2.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDirectShipPromByItem2.TabIndex = 61
        Me.btnLookupDirectShipPromByItem2.TabStop = False
        '
        'txtDirectShipPromByItemNo2
        '
        Me.txtDirectShipPromByItemNo2.BackColor = System.Drawing.Color.White
        Me.txtDirectShipPromByItemNo2.Location = New System.Drawing.Point(116, 66)
        Me.txtDirectShipPromByItemNo2.Name = "txtDirectShipPromByItemNo2"
        Me.txtDirectShipPromByItemNo2.Size = New System.Drawing.Size(81, 21)
        Me.txtDirectShipPromByItemNo2.TabIndex = 60
        Me.txtDirectShipPromByItemNo2.Text = "txtDirectShipPromByItemNo2"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(7, 69)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(107, 13)
        Me.Label50.TabIndex = 59
        Me.Label50.Text = "Direct Ship By Item 2"
        '
        'lbDirectShipPromByItemDesc1
        '
        Me.lbDirectShipPromByItemDesc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDirectShipPromByItemDesc1.Location = New System.Drawing.Point(223, 40)
        Me.lbDirectShipPromByItemDesc1.Name = "lbDirectShipPromByItemDesc1"
        Me.lbDirectShipPromByItemDesc1.Size = New System.Drawing.Size(210, 20)
        Me.lbDirectShipPromByItemDesc1.TabIndex = 55
        Me.lbDirectShipPromByItemDesc1.Text = "lbDirectShipPromByItemDesc1"
        Me.lbDirectShipPromByItemDesc1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupDirectShipPromByItem1
        '
        Me.btnLookupDirectShipPromByItem1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupDirectShipPromByItem1.ImageIndex = 0
        Me.btnLookupDirectShipPromByItem1.ImageList = Me.ImageList1
        Me.btnLookupDirectShipPromByItem1.Location = New System.Drawing.Point(199, 39)
        Me.btnLookupDirectShipPromByItem1.Name = "btnLookupDirectShipPromByItem1"
        Me.btnLookupDirectShipPromByItem1.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupDirectShipPromByItem1.TabIndex = 54
        Me.btnLookupDirectShipPromByItem1.TabStop = False
        '
        'txtDirectShipPromByItemNo1
        '
        Me.txtDirectShipPromByItemNo1.BackColor = System.Drawing.Color.Pink
        Me.txtDirectShipPromByItemNo1.Location = New System.Drawing.Point(116, 40)
        Me.txtDirectShipPromByItemNo1.Name = "txtDirectShipPromByItemNo1"
        Me.txtDirectShipPromByItemNo1.Size = New System.Drawing.Size(81, 21)
        Me.txtDirectShipPromByItemNo1.TabIndex = 53
        Me.txtDirectShipPromByItemNo1.Text = "txtDirectShipPromByItemNo1"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(7, 43)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(107, 13)
        Me.Label52.TabIndex = 52
        Me.Label52.Text = "Direct Ship By Item 1"
        '
        'frmEntryShopType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(408, 131)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmEntryShopType"
        Me.Text = "Shop Type"
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageDiscProm.ResumeLayout(False)
        Me.TabPageDiscProm.PerformLayout()
        Me.TabPageFreeProm.ResumeLayout(False)
        Me.TabPageFreeProm.PerformLayout()
        Me.TabPageDirectShipProm.ResumeLayout(False)
        Me.TabPageDirectShipProm.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
