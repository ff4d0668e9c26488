<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryEmployee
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntryEmployee))
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"11", "22", "33", "44"}, -1)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPositionLevel = New System.Windows.Forms.Label()
        Me.cboCompany = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboEmpStatus = New System.Windows.Forms.ComboBox()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnManagerLookup = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblManagerName = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtManagerNo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboPosition = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEmpName = New System.Windows.Forms.TextBox()
        Me.txtEmpCode = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageGeneral = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtContact2 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtContact1 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboProvince = New System.Windows.Forms.ComboBox()
        Me.cboAmphur = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtTumbol = New System.Windows.Forms.TextBox()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.dtBirthDay = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPersonelID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPageBranch = New System.Windows.Forms.TabPage()
        Me.lsvBranch = New System.Windows.Forms.ListView()
        Me.ColCompany = New System.Windows.Forms.ColumnHeader()
        Me.ColBranch = New System.Windows.Forms.ColumnHeader()
        Me.ColCompanyID = New System.Windows.Forms.ColumnHeader()
        Me.ColBranchCode = New System.Windows.Forms.ColumnHeader()
        Me.TabPageSecurity = New System.Windows.Forms.TabPage()
        Me.btnDeleteUserID = New System.Windows.Forms.Button()
        Me.nudNumDate = New System.Windows.Forms.NumericUpDown()
        Me.txtPasswordConfirm = New System.Windows.Forms.TextBox()
        Me.btnVerifyUserID = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboGroupAccount = New System.Windows.Forms.ComboBox()
        Me.chbActive = New System.Windows.Forms.CheckBox()
        Me.chbPwdNeverExpired = New System.Windows.Forms.CheckBox()
        Me.btnNewPassword = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.chbSupervisorSales = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.TabPageBranch.SuspendLayout()
        Me.TabPageSecurity.SuspendLayout()
        CType(Me.nudNumDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chbSupervisorSales)
        Me.GroupBox1.Controls.Add(Me.lblPositionLevel)
        Me.GroupBox1.Controls.Add(Me.cboCompany)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cboEmpStatus)
        Me.GroupBox1.Controls.Add(Me.cboBranch)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.btnManagerLookup)
        Me.GroupBox1.Controls.Add(Me.lblManagerName)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtManagerNo)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cboPosition)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtEmpName)
        Me.GroupBox1.Controls.Add(Me.txtEmpCode)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(770, 180)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lblPositionLevel
        '
        Me.lblPositionLevel.Location = New System.Drawing.Point(272, 73)
        Me.lblPositionLevel.Name = "lblPositionLevel"
        Me.lblPositionLevel.Size = New System.Drawing.Size(100, 20)
        Me.lblPositionLevel.TabIndex = 16
        Me.lblPositionLevel.Text = "Position Level"
        Me.lblPositionLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCompany
        '
        Me.cboCompany.BackColor = System.Drawing.Color.Pink
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompany.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboCompany.FormattingEnabled = True
        Me.cboCompany.Location = New System.Drawing.Point(514, 20)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Size = New System.Drawing.Size(250, 21)
        Me.cboCompany.TabIndex = 4
        Me.cboCompany.Visible = False
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.Location = New System.Drawing.Point(537, 152)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 20)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Employee Status :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(408, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 20)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Company :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Visible = False
        '
        'cboEmpStatus
        '
        Me.cboEmpStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboEmpStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmpStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboEmpStatus.FormattingEnabled = True
        Me.cboEmpStatus.Location = New System.Drawing.Point(643, 153)
        Me.cboEmpStatus.Name = "cboEmpStatus"
        Me.cboEmpStatus.Size = New System.Drawing.Size(121, 21)
        Me.cboEmpStatus.TabIndex = 6
        '
        'cboBranch
        '
        Me.cboBranch.BackColor = System.Drawing.Color.Pink
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(514, 47)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(250, 21)
        Me.cboBranch.TabIndex = 5
        Me.cboBranch.Visible = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(408, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 20)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Branch :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.Visible = False
        '
        'btnManagerLookup
        '
        Me.btnManagerLookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnManagerLookup.ImageIndex = 0
        Me.btnManagerLookup.ImageList = Me.ImageList1
        Me.btnManagerLookup.Location = New System.Drawing.Point(438, 99)
        Me.btnManagerLookup.Name = "btnManagerLookup"
        Me.btnManagerLookup.Size = New System.Drawing.Size(22, 22)
        Me.btnManagerLookup.TabIndex = 4
        Me.btnManagerLookup.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'lblManagerName
        '
        Me.lblManagerName.BackColor = System.Drawing.SystemColors.Control
        Me.lblManagerName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblManagerName.Location = New System.Drawing.Point(232, 101)
        Me.lblManagerName.Name = "lblManagerName"
        Me.lblManagerName.Size = New System.Drawing.Size(200, 20)
        Me.lblManagerName.TabIndex = 12
        Me.lblManagerName.Text = "ManagerName"
        Me.lblManagerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(20, 100)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 20)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Commander :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtManagerNo
        '
        Me.txtManagerNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtManagerNo.Location = New System.Drawing.Point(126, 101)
        Me.txtManagerNo.Name = "txtManagerNo"
        Me.txtManagerNo.Size = New System.Drawing.Size(100, 21)
        Me.txtManagerNo.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(20, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 20)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Position :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboPosition
        '
        Me.cboPosition.BackColor = System.Drawing.Color.Pink
        Me.cboPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPosition.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboPosition.FormattingEnabled = True
        Me.cboPosition.Location = New System.Drawing.Point(126, 74)
        Me.cboPosition.Name = "cboPosition"
        Me.cboPosition.Size = New System.Drawing.Size(140, 21)
        Me.cboPosition.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(20, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Employee Name :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(20, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Employee Code :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEmpName
        '
        Me.txtEmpName.BackColor = System.Drawing.Color.Pink
        Me.txtEmpName.Location = New System.Drawing.Point(126, 47)
        Me.txtEmpName.MaxLength = 50
        Me.txtEmpName.Name = "txtEmpName"
        Me.txtEmpName.Size = New System.Drawing.Size(250, 21)
        Me.txtEmpName.TabIndex = 1
        '
        'txtEmpCode
        '
        Me.txtEmpCode.BackColor = System.Drawing.Color.Pink
        Me.txtEmpCode.Location = New System.Drawing.Point(126, 21)
        Me.txtEmpCode.MaxLength = 6
        Me.txtEmpCode.Name = "txtEmpCode"
        Me.txtEmpCode.Size = New System.Drawing.Size(100, 21)
        Me.txtEmpCode.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPageGeneral)
        Me.TabControl1.Controls.Add(Me.TabPageBranch)
        Me.TabControl1.Controls.Add(Me.TabPageSecurity)
        Me.TabControl1.Location = New System.Drawing.Point(12, 222)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(770, 302)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 3
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageGeneral.Controls.Add(Me.Label24)
        Me.TabPageGeneral.Controls.Add(Me.txtContact2)
        Me.TabPageGeneral.Controls.Add(Me.Label23)
        Me.TabPageGeneral.Controls.Add(Me.txtContact1)
        Me.TabPageGeneral.Controls.Add(Me.Label22)
        Me.TabPageGeneral.Controls.Add(Me.txtPostCode)
        Me.TabPageGeneral.Controls.Add(Me.Label21)
        Me.TabPageGeneral.Controls.Add(Me.Label20)
        Me.TabPageGeneral.Controls.Add(Me.cboProvince)
        Me.TabPageGeneral.Controls.Add(Me.cboAmphur)
        Me.TabPageGeneral.Controls.Add(Me.Label19)
        Me.TabPageGeneral.Controls.Add(Me.txtTumbol)
        Me.TabPageGeneral.Controls.Add(Me.txtAddress2)
        Me.TabPageGeneral.Controls.Add(Me.Label18)
        Me.TabPageGeneral.Controls.Add(Me.txtAddress1)
        Me.TabPageGeneral.Controls.Add(Me.dtBirthDay)
        Me.TabPageGeneral.Controls.Add(Me.Label8)
        Me.TabPageGeneral.Controls.Add(Me.txtEmail)
        Me.TabPageGeneral.Controls.Add(Me.Label7)
        Me.TabPageGeneral.Controls.Add(Me.txtTelephone)
        Me.TabPageGeneral.Controls.Add(Me.Label6)
        Me.TabPageGeneral.Controls.Add(Me.txtPersonelID)
        Me.TabPageGeneral.Controls.Add(Me.Label5)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 25)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGeneral.Size = New System.Drawing.Size(762, 273)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "General"
        Me.TabPageGeneral.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(356, 204)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(100, 20)
        Me.Label24.TabIndex = 26
        Me.Label24.Text = "Contact :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtContact2
        '
        Me.txtContact2.Location = New System.Drawing.Point(462, 205)
        Me.txtContact2.MaxLength = 30
        Me.txtContact2.Name = "txtContact2"
        Me.txtContact2.Size = New System.Drawing.Size(200, 21)
        Me.txtContact2.TabIndex = 11
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(356, 177)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 20)
        Me.Label23.TabIndex = 24
        Me.Label23.Text = "Contact :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtContact1
        '
        Me.txtContact1.Location = New System.Drawing.Point(462, 178)
        Me.txtContact1.MaxLength = 30
        Me.txtContact1.Name = "txtContact1"
        Me.txtContact1.Size = New System.Drawing.Size(200, 21)
        Me.txtContact1.TabIndex = 10
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 150)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 20)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "Post Code :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPostCode
        '
        Me.txtPostCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtPostCode.Location = New System.Drawing.Point(122, 151)
        Me.txtPostCode.MaxLength = 5
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(60, 21)
        Me.txtPostCode.TabIndex = 7
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(356, 123)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(100, 20)
        Me.Label21.TabIndex = 20
        Me.Label21.Text = "Amphur :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 123)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(100, 20)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "Province :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboProvince
        '
        Me.cboProvince.BackColor = System.Drawing.SystemColors.Window
        Me.cboProvince.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvince.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProvince.Location = New System.Drawing.Point(122, 124)
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(160, 21)
        Me.cboProvince.TabIndex = 5
        '
        'cboAmphur
        '
        Me.cboAmphur.BackColor = System.Drawing.SystemColors.Window
        Me.cboAmphur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAmphur.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboAmphur.Location = New System.Drawing.Point(462, 124)
        Me.cboAmphur.Name = "cboAmphur"
        Me.cboAmphur.Size = New System.Drawing.Size(160, 21)
        Me.cboAmphur.TabIndex = 6
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 97)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(100, 20)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "Tumbol :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTumbol
        '
        Me.txtTumbol.BackColor = System.Drawing.SystemColors.Window
        Me.txtTumbol.Location = New System.Drawing.Point(122, 98)
        Me.txtTumbol.MaxLength = 30
        Me.txtTumbol.Name = "txtTumbol"
        Me.txtTumbol.Size = New System.Drawing.Size(120, 21)
        Me.txtTumbol.TabIndex = 4
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(122, 72)
        Me.txtAddress2.MaxLength = 120
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(540, 21)
        Me.txtAddress2.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(16, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 20)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "Address :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddress1
        '
        Me.txtAddress1.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress1.Location = New System.Drawing.Point(122, 46)
        Me.txtAddress1.MaxLength = 120
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(540, 21)
        Me.txtAddress1.TabIndex = 2
        '
        'dtBirthDay
        '
        Me.dtBirthDay.CustomFormat = "dd MMMM yyyy"
        Me.dtBirthDay.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtBirthDay.Location = New System.Drawing.Point(462, 20)
        Me.dtBirthDay.Name = "dtBirthDay"
        Me.dtBirthDay.Size = New System.Drawing.Size(160, 21)
        Me.dtBirthDay.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 204)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 20)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "E-mail :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(122, 205)
        Me.txtEmail.MaxLength = 30
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(200, 21)
        Me.txtEmail.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 178)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Telephone :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(122, 179)
        Me.txtTelephone.MaxLength = 20
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(120, 21)
        Me.txtTelephone.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 20)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Personal ID :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPersonelID
        '
        Me.txtPersonelID.BackColor = System.Drawing.SystemColors.Window
        Me.txtPersonelID.Location = New System.Drawing.Point(122, 20)
        Me.txtPersonelID.MaxLength = 13
        Me.txtPersonelID.Name = "txtPersonelID"
        Me.txtPersonelID.Size = New System.Drawing.Size(120, 21)
        Me.txtPersonelID.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(356, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Birth Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageBranch
        '
        Me.TabPageBranch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageBranch.Controls.Add(Me.lsvBranch)
        Me.TabPageBranch.Location = New System.Drawing.Point(4, 25)
        Me.TabPageBranch.Name = "TabPageBranch"
        Me.TabPageBranch.Size = New System.Drawing.Size(762, 273)
        Me.TabPageBranch.TabIndex = 2
        Me.TabPageBranch.Text = "Branch"
        Me.TabPageBranch.UseVisualStyleBackColor = True
        '
        'lsvBranch
        '
        Me.lsvBranch.CheckBoxes = True
        Me.lsvBranch.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColCompany, Me.ColBranch, Me.ColCompanyID, Me.ColBranchCode})
        Me.lsvBranch.FullRowSelect = True
        Me.lsvBranch.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        ListViewItem5.StateImageIndex = 0
        Me.lsvBranch.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem5})
        Me.lsvBranch.Location = New System.Drawing.Point(19, 3)
        Me.lsvBranch.Name = "lsvBranch"
        Me.lsvBranch.Size = New System.Drawing.Size(353, 256)
        Me.lsvBranch.TabIndex = 0
        Me.lsvBranch.UseCompatibleStateImageBehavior = False
        Me.lsvBranch.View = System.Windows.Forms.View.Details
        '
        'ColCompany
        '
        Me.ColCompany.Text = "Company"
        Me.ColCompany.Width = 150
        '
        'ColBranch
        '
        Me.ColBranch.Text = "Branch"
        Me.ColBranch.Width = 150
        '
        'ColCompanyID
        '
        Me.ColCompanyID.DisplayIndex = 3
        Me.ColCompanyID.Text = "CompanyID"
        Me.ColCompanyID.Width = 0
        '
        'ColBranchCode
        '
        Me.ColBranchCode.DisplayIndex = 2
        Me.ColBranchCode.Text = "BranchCode"
        Me.ColBranchCode.Width = 0
        '
        'TabPageSecurity
        '
        Me.TabPageSecurity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPageSecurity.Controls.Add(Me.btnDeleteUserID)
        Me.TabPageSecurity.Controls.Add(Me.nudNumDate)
        Me.TabPageSecurity.Controls.Add(Me.txtPasswordConfirm)
        Me.TabPageSecurity.Controls.Add(Me.btnVerifyUserID)
        Me.TabPageSecurity.Controls.Add(Me.Label16)
        Me.TabPageSecurity.Controls.Add(Me.txtUserName)
        Me.TabPageSecurity.Controls.Add(Me.Label25)
        Me.TabPageSecurity.Controls.Add(Me.cboGroupAccount)
        Me.TabPageSecurity.Controls.Add(Me.chbActive)
        Me.TabPageSecurity.Controls.Add(Me.chbPwdNeverExpired)
        Me.TabPageSecurity.Controls.Add(Me.btnNewPassword)
        Me.TabPageSecurity.Controls.Add(Me.Label14)
        Me.TabPageSecurity.Controls.Add(Me.Label13)
        Me.TabPageSecurity.Controls.Add(Me.txtPassword)
        Me.TabPageSecurity.Controls.Add(Me.Label12)
        Me.TabPageSecurity.Controls.Add(Me.txtUserID)
        Me.TabPageSecurity.Location = New System.Drawing.Point(4, 25)
        Me.TabPageSecurity.Name = "TabPageSecurity"
        Me.TabPageSecurity.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSecurity.Size = New System.Drawing.Size(762, 273)
        Me.TabPageSecurity.TabIndex = 1
        Me.TabPageSecurity.Text = "Security"
        Me.TabPageSecurity.UseVisualStyleBackColor = True
        '
        'btnDeleteUserID
        '
        Me.btnDeleteUserID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteUserID.ForeColor = System.Drawing.Color.Red
        Me.btnDeleteUserID.Location = New System.Drawing.Point(408, 18)
        Me.btnDeleteUserID.Name = "btnDeleteUserID"
        Me.btnDeleteUserID.Size = New System.Drawing.Size(100, 23)
        Me.btnDeleteUserID.TabIndex = 53
        Me.btnDeleteUserID.Text = "Change User ID"
        Me.btnDeleteUserID.UseVisualStyleBackColor = True
        '
        'nudNumDate
        '
        Me.nudNumDate.Location = New System.Drawing.Point(167, 135)
        Me.nudNumDate.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudNumDate.Name = "nudNumDate"
        Me.nudNumDate.Size = New System.Drawing.Size(40, 21)
        Me.nudNumDate.TabIndex = 5
        '
        'txtPasswordConfirm
        '
        Me.txtPasswordConfirm.BackColor = System.Drawing.SystemColors.Window
        Me.txtPasswordConfirm.Location = New System.Drawing.Point(122, 98)
        Me.txtPasswordConfirm.MaxLength = 20
        Me.txtPasswordConfirm.Name = "txtPasswordConfirm"
        Me.txtPasswordConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordConfirm.Size = New System.Drawing.Size(174, 21)
        Me.txtPasswordConfirm.TabIndex = 3
        '
        'btnVerifyUserID
        '
        Me.btnVerifyUserID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnVerifyUserID.Location = New System.Drawing.Point(302, 18)
        Me.btnVerifyUserID.Name = "btnVerifyUserID"
        Me.btnVerifyUserID.Size = New System.Drawing.Size(100, 23)
        Me.btnVerifyUserID.TabIndex = 1
        Me.btnVerifyUserID.Text = "Check User ID"
        Me.btnVerifyUserID.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 45)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 20)
        Me.Label16.TabIndex = 51
        Me.Label16.Text = "User Name :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserName.Location = New System.Drawing.Point(122, 46)
        Me.txtUserName.MaxLength = 40
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(280, 21)
        Me.txtUserName.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(16, 195)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(100, 20)
        Me.Label25.TabIndex = 49
        Me.Label25.Text = "Group Account :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboGroupAccount
        '
        Me.cboGroupAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroupAccount.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboGroupAccount.Location = New System.Drawing.Point(122, 196)
        Me.cboGroupAccount.Name = "cboGroupAccount"
        Me.cboGroupAccount.Size = New System.Drawing.Size(174, 21)
        Me.cboGroupAccount.TabIndex = 7
        '
        'chbActive
        '
        Me.chbActive.AutoSize = True
        Me.chbActive.Location = New System.Drawing.Point(20, 159)
        Me.chbActive.Name = "chbActive"
        Me.chbActive.Size = New System.Drawing.Size(98, 17)
        Me.chbActive.TabIndex = 6
        Me.chbActive.Text = "Active Account"
        Me.chbActive.UseVisualStyleBackColor = True
        '
        'chbPwdNeverExpired
        '
        Me.chbPwdNeverExpired.AutoSize = True
        Me.chbPwdNeverExpired.Location = New System.Drawing.Point(20, 136)
        Me.chbPwdNeverExpired.Name = "chbPwdNeverExpired"
        Me.chbPwdNeverExpired.Size = New System.Drawing.Size(142, 17)
        Me.chbPwdNeverExpired.TabIndex = 4
        Me.chbPwdNeverExpired.Text = "Password Never Expires"
        Me.chbPwdNeverExpired.UseVisualStyleBackColor = True
        '
        'btnNewPassword
        '
        Me.btnNewPassword.Enabled = False
        Me.btnNewPassword.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNewPassword.Location = New System.Drawing.Point(302, 70)
        Me.btnNewPassword.Name = "btnNewPassword"
        Me.btnNewPassword.Size = New System.Drawing.Size(100, 23)
        Me.btnNewPassword.TabIndex = 45
        Me.btnNewPassword.Text = "New Password"
        Me.btnNewPassword.UseVisualStyleBackColor = True
        Me.btnNewPassword.Visible = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 97)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 20)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Confirm Password :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 71)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 20)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Password :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPassword
        '
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Location = New System.Drawing.Point(122, 72)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(174, 21)
        Me.txtPassword.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 20)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "User ID :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUserID
        '
        Me.txtUserID.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserID.Location = New System.Drawing.Point(122, 20)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(174, 21)
        Me.txtUserID.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(206, 539)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "F2 : Lookup"
        Me.Label2.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(12, 530)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 30)
        Me.btnSave.TabIndex = 4
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(108, 530)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 30)
        Me.btnClose.TabIndex = 5
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.LimeGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.DarkGreen
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(794, 30)
        Me.XpCaption1.TabIndex = 12
        Me.XpCaption1.Text = " Salesman Position"
        '
        'chbSupervisorSales
        '
        Me.chbSupervisorSales.AutoSize = True
        Me.chbSupervisorSales.Enabled = False
        Me.chbSupervisorSales.ForeColor = System.Drawing.Color.Red
        Me.chbSupervisorSales.Location = New System.Drawing.Point(251, 23)
        Me.chbSupervisorSales.Name = "chbSupervisorSales"
        Me.chbSupervisorSales.Size = New System.Drawing.Size(125, 17)
        Me.chbSupervisorSales.TabIndex = 17
        Me.chbSupervisorSales.Text = "Supervisor Salesman"
        Me.chbSupervisorSales.UseVisualStyleBackColor = True
        '
        'frmEntryEmployee
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 572)
        Me.Controls.Add(Me.XpCaption1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntryEmployee"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.TabPageGeneral.PerformLayout()
        Me.TabPageBranch.ResumeLayout(False)
        Me.TabPageSecurity.ResumeLayout(False)
        Me.TabPageSecurity.PerformLayout()
        CType(Me.nudNumDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSecurity As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtEmpCode As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEmpName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPersonelID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboPosition As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboCompany As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPasswordConfirm As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnNewPassword As System.Windows.Forms.Button
    Friend WithEvents dtBirthDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents chbActive As System.Windows.Forms.CheckBox
    Friend WithEvents chbPwdNeverExpired As System.Windows.Forms.CheckBox
    Friend WithEvents lblManagerName As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtManagerNo As System.Windows.Forms.TextBox
    Friend WithEvents btnManagerLookup As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboEmpStatus As System.Windows.Forms.ComboBox
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtTumbol As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents cboAmphur As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtContact2 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtContact1 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboGroupAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lsvBranch As System.Windows.Forms.ListView
    Friend WithEvents ColCompany As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColBranch As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColCompanyID As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColBranchCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnVerifyUserID As System.Windows.Forms.Button
    Friend WithEvents lblPositionLevel As System.Windows.Forms.Label
    Friend WithEvents nudNumDate As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPageBranch As System.Windows.Forms.TabPage
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnDeleteUserID As System.Windows.Forms.Button
    Friend WithEvents chbSupervisorSales As System.Windows.Forms.CheckBox
End Class
