<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin_ReConnection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin_ReConnection))
        Me.XpLetterBox1 = New SteepValley.Windows.Forms.ThemedControls.XPLetterBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnChangePwd = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblDatabaseVersion = New System.Windows.Forms.Label()
        Me.lblBackOfficeVersion = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnLogin = New SteepValley.Windows.Forms.XPButton()
        Me.btnCancel = New SteepValley.Windows.Forms.XPButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.XpLetterBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpLetterBox1
        '
        Me.XpLetterBox1.BackColor = System.Drawing.Color.Transparent
        Me.XpLetterBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpLetterBox1.Controls.Add(Me.Label4)
        Me.XpLetterBox1.Controls.Add(Me.Label2)
        Me.XpLetterBox1.Controls.Add(Me.btnChangePwd)
        Me.XpLetterBox1.Controls.Add(Me.LinkLabel1)
        Me.XpLetterBox1.Controls.Add(Me.lblDatabaseVersion)
        Me.XpLetterBox1.Controls.Add(Me.lblBackOfficeVersion)
        Me.XpLetterBox1.Controls.Add(Me.Label3)
        Me.XpLetterBox1.Controls.Add(Me.btnLogin)
        Me.XpLetterBox1.Controls.Add(Me.btnCancel)
        Me.XpLetterBox1.Controls.Add(Me.Label6)
        Me.XpLetterBox1.Controls.Add(Me.txtPassword)
        Me.XpLetterBox1.Controls.Add(Me.Label8)
        Me.XpLetterBox1.Controls.Add(Me.txtUserID)
        Me.XpLetterBox1.Controls.Add(Me.Label1)
        Me.XpLetterBox1.Controls.Add(Me.PictureBox1)
        Me.XpLetterBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpLetterBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.XpLetterBox1.HeaderText = "        Smart Sales Back Office"
        Me.XpLetterBox1.Location = New System.Drawing.Point(0, 0)
        Me.XpLetterBox1.Name = "XpLetterBox1"
        Me.XpLetterBox1.Padding = New System.Windows.Forms.Padding(0, 48, 0, 48)
        Me.XpLetterBox1.Size = New System.Drawing.Size(444, 324)
        Me.XpLetterBox1.TabIndex = 1
        Me.XpLetterBox1.ThemeFormat.BottomBodyColor = System.Drawing.Color.RoyalBlue
        Me.XpLetterBox1.ThemeFormat.FooterColor = System.Drawing.Color.DarkBlue
        Me.XpLetterBox1.ThemeFormat.HeaderColor = System.Drawing.Color.DarkBlue
        Me.XpLetterBox1.ThemeFormat.HeaderTextColor = System.Drawing.Color.WhiteSmoke
        Me.XpLetterBox1.ThemeFormat.HeaderTextFont = New System.Drawing.Font("Franklin Gothic Medium", 14.0!, System.Drawing.FontStyle.Bold)
        Me.XpLetterBox1.ThemeFormat.TopBodyColor = System.Drawing.Color.RoyalBlue
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Yellow
        Me.Label4.Location = New System.Drawing.Point(3, 171)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(436, 23)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "***The connection has been lost. Please re connect."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(141, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(177, 18)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Reconnect Application"
        '
        'btnChangePwd
        '
        Me.btnChangePwd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangePwd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnChangePwd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnChangePwd.ForeColor = System.Drawing.Color.Red
        Me.btnChangePwd.Location = New System.Drawing.Point(289, 241)
        Me.btnChangePwd.Name = "btnChangePwd"
        Me.btnChangePwd.Size = New System.Drawing.Size(142, 30)
        Me.btnChangePwd.TabIndex = 37
        Me.btnChangePwd.Text = "Change Password"
        Me.btnChangePwd.UseVisualStyleBackColor = True
        Me.btnChangePwd.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ActiveLinkColor = System.Drawing.Color.Lime
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.DisabledLinkColor = System.Drawing.Color.Lime
        Me.LinkLabel1.ForeColor = System.Drawing.Color.Lime
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Lime
        Me.LinkLabel1.LinkVisited = True
        Me.LinkLabel1.Location = New System.Drawing.Point(328, 305)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(111, 13)
        Me.LinkLabel1.TabIndex = 36
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.vendor.example"
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Lime
        '
        'lblDatabaseVersion
        '
        Me.lblDatabaseVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDatabaseVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblDatabaseVersion.ForeColor = System.Drawing.Color.Lime
        Me.lblDatabaseVersion.Location = New System.Drawing.Point(338, 27)
        Me.lblDatabaseVersion.Name = "lblDatabaseVersion"
        Me.lblDatabaseVersion.Size = New System.Drawing.Size(98, 13)
        Me.lblDatabaseVersion.TabIndex = 33
        Me.lblDatabaseVersion.Text = "Database Version"
        Me.lblDatabaseVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBackOfficeVersion
        '
        Me.lblBackOfficeVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBackOfficeVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblBackOfficeVersion.ForeColor = System.Drawing.Color.Lime
        Me.lblBackOfficeVersion.Location = New System.Drawing.Point(285, 14)
        Me.lblBackOfficeVersion.Name = "lblBackOfficeVersion"
        Me.lblBackOfficeVersion.Size = New System.Drawing.Size(151, 13)
        Me.lblBackOfficeVersion.TabIndex = 32
        Me.lblBackOfficeVersion.Text = "Back Office Version"
        Me.lblBackOfficeVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Lime
        Me.Label3.Location = New System.Drawing.Point(16, 292)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(338, 26)
        Me.Label3.Text = "12/34 Sample Road, Sample District, Sample City 00000                 Tel. 000-000-0000  Fax. 000-000-0001"
        Me.Label3.TabIndex = 29
        '
        'btnLogin
        '
        Me.btnLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLogin.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnLogin.ForeColor = System.Drawing.Color.White
        Me.btnLogin.Image = CType(resources.GetObject("btnLogin.Image"), System.Drawing.Image)
        Me.btnLogin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogin.Location = New System.Drawing.Point(140, 199)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(100, 34)
        Me.btnLogin.TabIndex = 4
        Me.btnLogin.Text = "Login"
        Me.btnLogin.XPStyleImages.Alignment = SteepValley.Windows.Forms.ButtonImages.ImageAlignment.[Default]
        Me.btnLogin.XPStyleImages.Defaulted = Nothing
        Me.btnLogin.XPStyleImages.Disabled = Nothing
        Me.btnLogin.XPStyleImages.Hot = Nothing
        Me.btnLogin.XPStyleImages.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnLogin.XPStyleImages.Margin = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.btnLogin.XPStyleImages.Normal = Nothing
        Me.btnLogin.XPStyleImages.Pressed = Nothing
        Me.btnLogin.XPStyleImages.StylusHot = Nothing
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(251, 199)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 34)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Exit"
        Me.btnCancel.XPStyleImages.Alignment = SteepValley.Windows.Forms.ButtonImages.ImageAlignment.[Default]
        Me.btnCancel.XPStyleImages.Defaulted = Nothing
        Me.btnCancel.XPStyleImages.Disabled = Nothing
        Me.btnCancel.XPStyleImages.Hot = Nothing
        Me.btnCancel.XPStyleImages.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnCancel.XPStyleImages.Margin = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.btnCancel.XPStyleImages.Normal = Nothing
        Me.btnCancel.XPStyleImages.Pressed = Nothing
        Me.btnCancel.XPStyleImages.StylusHot = Nothing
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Lime
        Me.Label6.Location = New System.Drawing.Point(16, 277)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(338, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Sample Trading Co.,Ltd."
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPassword.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(144, 132)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(194, 19)
        Me.txtPassword.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(51, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 18)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Password"
        '
        'txtUserID
        '
        Me.txtUserID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUserID.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Location = New System.Drawing.Point(144, 100)
        Me.txtUserID.MaxLength = 10
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(194, 19)
        Me.txtUserID.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(51, 101)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User ID"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        '
        'frmLogin_ReConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 324)
        Me.ControlBox = False
        Me.Controls.Add(Me.XpLetterBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "frmLogin_ReConnection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.XpLetterBox1.ResumeLayout(False)
        Me.XpLetterBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpLetterBox1 As SteepValley.Windows.Forms.ThemedControls.XPLetterBox
    Friend WithEvents btnChangePwd As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDatabaseVersion As System.Windows.Forms.Label
    Friend WithEvents lblBackOfficeVersion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnLogin As SteepValley.Windows.Forms.XPButton
    Friend WithEvents btnCancel As SteepValley.Windows.Forms.XPButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As Label
End Class
