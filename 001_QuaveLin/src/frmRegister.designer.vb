<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegister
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
        Me.components = New System.ComponentModel.Container
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.btnRegister = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCPUID = New System.Windows.Forms.TextBox
        Me.txtMBSN = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtHDDSN = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMacAddress = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtRegisterName = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtRegisterEmail = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtRegisterMobile = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.gbRegister = New System.Windows.Forms.GroupBox
        Me.txtRegisterCompany = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbPCInfo = New System.Windows.Forms.GroupBox
        Me.txtSystemType = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPCName = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtManufacturer = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtOS = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.PnlRegister = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblRegisterStatus = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.gbRegister.SuspendLayout()
        Me.gbPCInfo.SuspendLayout()
        Me.PnlRegister.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.DarkGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.Green
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(573, 30)
        Me.XpCaption1.TabIndex = 1
        Me.XpCaption1.Text = "Register SmartSales BackOffice"
        '
        'btnRegister
        '
        Me.btnRegister.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegister.BackColor = System.Drawing.Color.Green
        Me.btnRegister.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRegister.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnRegister.ForeColor = System.Drawing.Color.White
        Me.btnRegister.Location = New System.Drawing.Point(461, 412)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(100, 30)
        Me.btnRegister.TabIndex = 2
        Me.btnRegister.Text = "Register"
        Me.btnRegister.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Enabled = False
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnBack.Location = New System.Drawing.Point(289, 412)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(80, 30)
        Me.btnBack.TabIndex = 3
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        Me.btnBack.Visible = False
        '
        'Timer1
        '
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(14, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 21)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "CPU ID :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCPUID
        '
        Me.txtCPUID.Location = New System.Drawing.Point(140, 20)
        Me.txtCPUID.Name = "txtCPUID"
        Me.txtCPUID.ReadOnly = True
        Me.txtCPUID.Size = New System.Drawing.Size(200, 21)
        Me.txtCPUID.TabIndex = 10
        '
        'txtMBSN
        '
        Me.txtMBSN.Location = New System.Drawing.Point(140, 47)
        Me.txtMBSN.Name = "txtMBSN"
        Me.txtMBSN.ReadOnly = True
        Me.txtMBSN.Size = New System.Drawing.Size(200, 21)
        Me.txtMBSN.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(14, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 21)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Mainbroad S/N :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHDDSN
        '
        Me.txtHDDSN.Location = New System.Drawing.Point(140, 74)
        Me.txtHDDSN.Name = "txtHDDSN"
        Me.txtHDDSN.ReadOnly = True
        Me.txtHDDSN.Size = New System.Drawing.Size(200, 21)
        Me.txtHDDSN.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(14, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 21)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Harddisk S/N :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMacAddress
        '
        Me.txtMacAddress.Location = New System.Drawing.Point(140, 101)
        Me.txtMacAddress.Name = "txtMacAddress"
        Me.txtMacAddress.ReadOnly = True
        Me.txtMacAddress.Size = New System.Drawing.Size(200, 21)
        Me.txtMacAddress.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(14, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 21)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Mac Address :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRegisterName
        '
        Me.txtRegisterName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRegisterName.Location = New System.Drawing.Point(140, 20)
        Me.txtRegisterName.Name = "txtRegisterName"
        Me.txtRegisterName.Size = New System.Drawing.Size(200, 21)
        Me.txtRegisterName.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(14, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 21)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Register Name :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRegisterEmail
        '
        Me.txtRegisterEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRegisterEmail.Location = New System.Drawing.Point(140, 47)
        Me.txtRegisterEmail.Name = "txtRegisterEmail"
        Me.txtRegisterEmail.Size = New System.Drawing.Size(200, 21)
        Me.txtRegisterEmail.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(14, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 21)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "E-Mail :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRegisterMobile
        '
        Me.txtRegisterMobile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRegisterMobile.Location = New System.Drawing.Point(140, 74)
        Me.txtRegisterMobile.Name = "txtRegisterMobile"
        Me.txtRegisterMobile.Size = New System.Drawing.Size(200, 21)
        Me.txtRegisterMobile.TabIndex = 22
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(14, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 21)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Mobile :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbRegister
        '
        Me.gbRegister.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbRegister.Controls.Add(Me.txtRegisterCompany)
        Me.gbRegister.Controls.Add(Me.Label1)
        Me.gbRegister.Controls.Add(Me.txtRegisterName)
        Me.gbRegister.Controls.Add(Me.txtRegisterMobile)
        Me.gbRegister.Controls.Add(Me.Label7)
        Me.gbRegister.Controls.Add(Me.Label9)
        Me.gbRegister.Controls.Add(Me.Label8)
        Me.gbRegister.Controls.Add(Me.txtRegisterEmail)
        Me.gbRegister.Location = New System.Drawing.Point(3, 3)
        Me.gbRegister.Name = "gbRegister"
        Me.gbRegister.Size = New System.Drawing.Size(529, 150)
        Me.gbRegister.TabIndex = 23
        Me.gbRegister.TabStop = False
        Me.gbRegister.Text = "BackOffice"
        '
        'txtRegisterCompany
        '
        Me.txtRegisterCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRegisterCompany.Location = New System.Drawing.Point(140, 101)
        Me.txtRegisterCompany.Name = "txtRegisterCompany"
        Me.txtRegisterCompany.Size = New System.Drawing.Size(200, 21)
        Me.txtRegisterCompany.TabIndex = 24
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 21)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Company Code :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbPCInfo
        '
        Me.gbPCInfo.Controls.Add(Me.txtSystemType)
        Me.gbPCInfo.Controls.Add(Me.Label14)
        Me.gbPCInfo.Controls.Add(Me.txtUserName)
        Me.gbPCInfo.Controls.Add(Me.Label13)
        Me.gbPCInfo.Controls.Add(Me.txtPCName)
        Me.gbPCInfo.Controls.Add(Me.Label12)
        Me.gbPCInfo.Controls.Add(Me.txtManufacturer)
        Me.gbPCInfo.Controls.Add(Me.Label11)
        Me.gbPCInfo.Controls.Add(Me.txtOS)
        Me.gbPCInfo.Controls.Add(Me.Label10)
        Me.gbPCInfo.Controls.Add(Me.txtCPUID)
        Me.gbPCInfo.Controls.Add(Me.Label3)
        Me.gbPCInfo.Controls.Add(Me.txtMacAddress)
        Me.gbPCInfo.Controls.Add(Me.Label4)
        Me.gbPCInfo.Controls.Add(Me.Label6)
        Me.gbPCInfo.Controls.Add(Me.txtMBSN)
        Me.gbPCInfo.Controls.Add(Me.txtHDDSN)
        Me.gbPCInfo.Controls.Add(Me.Label5)
        Me.gbPCInfo.Location = New System.Drawing.Point(3, 3)
        Me.gbPCInfo.Name = "gbPCInfo"
        Me.gbPCInfo.Size = New System.Drawing.Size(529, 279)
        Me.gbPCInfo.TabIndex = 24
        Me.gbPCInfo.TabStop = False
        Me.gbPCInfo.Text = "PC Information"
        '
        'txtSystemType
        '
        Me.txtSystemType.Location = New System.Drawing.Point(140, 166)
        Me.txtSystemType.Name = "txtSystemType"
        Me.txtSystemType.ReadOnly = True
        Me.txtSystemType.Size = New System.Drawing.Size(200, 21)
        Me.txtSystemType.TabIndex = 26
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(14, 165)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 21)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "System Type :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(140, 247)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.Size = New System.Drawing.Size(200, 21)
        Me.txtUserName.TabIndex = 24
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(14, 246)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 21)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "User Name :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPCName
        '
        Me.txtPCName.Location = New System.Drawing.Point(140, 220)
        Me.txtPCName.Name = "txtPCName"
        Me.txtPCName.ReadOnly = True
        Me.txtPCName.Size = New System.Drawing.Size(200, 21)
        Me.txtPCName.TabIndex = 22
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(14, 219)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 21)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "PC Name :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtManufacturer
        '
        Me.txtManufacturer.Location = New System.Drawing.Point(140, 193)
        Me.txtManufacturer.Name = "txtManufacturer"
        Me.txtManufacturer.ReadOnly = True
        Me.txtManufacturer.Size = New System.Drawing.Size(200, 21)
        Me.txtManufacturer.TabIndex = 20
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(14, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 21)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Manufacturer :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOS
        '
        Me.txtOS.Location = New System.Drawing.Point(140, 139)
        Me.txtOS.Name = "txtOS"
        Me.txtOS.ReadOnly = True
        Me.txtOS.Size = New System.Drawing.Size(200, 21)
        Me.txtOS.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(14, 138)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 21)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Operation System :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlRegister
        '
        Me.PnlRegister.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlRegister.Controls.Add(Me.TabControl1)
        Me.PnlRegister.Controls.Add(Me.lblRegisterStatus)
        Me.PnlRegister.Location = New System.Drawing.Point(12, 36)
        Me.PnlRegister.Name = "PnlRegister"
        Me.PnlRegister.Size = New System.Drawing.Size(549, 370)
        Me.PnlRegister.TabIndex = 25
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(543, 314)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 27
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gbRegister)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(535, 285)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Register"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gbPCInfo)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(535, 285)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Information"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblRegisterStatus
        '
        Me.lblRegisterStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRegisterStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegisterStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblRegisterStatus.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblRegisterStatus.ForeColor = System.Drawing.Color.Red
        Me.lblRegisterStatus.Location = New System.Drawing.Point(0, 320)
        Me.lblRegisterStatus.Name = "lblRegisterStatus"
        Me.lblRegisterStatus.Size = New System.Drawing.Size(549, 50)
        Me.lblRegisterStatus.TabIndex = 26
        Me.lblRegisterStatus.Text = "Label15"
        Me.lblRegisterStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Enabled = False
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNext.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnNext.Location = New System.Drawing.Point(375, 412)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(80, 30)
        Me.btnNext.TabIndex = 26
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        Me.btnNext.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(12, 412)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(573, 454)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.PnlRegister)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegister"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sample Company Co.,Ltd."
        Me.gbRegister.ResumeLayout(False)
        Me.gbRegister.PerformLayout()
        Me.gbPCInfo.ResumeLayout(False)
        Me.gbPCInfo.PerformLayout()
        Me.PnlRegister.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCPUID As System.Windows.Forms.TextBox
    Friend WithEvents txtMBSN As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHDDSN As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMacAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRegisterName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRegisterEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRegisterMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents gbRegister As System.Windows.Forms.GroupBox
    Friend WithEvents gbPCInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtRegisterCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPCName As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtManufacturer As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtOS As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSystemType As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PnlRegister As System.Windows.Forms.Panel
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblRegisterStatus As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
End Class
