<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserProperty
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
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"11", "22", "33", "44"}, -1)
        Me.nudNumDate = New System.Windows.Forms.NumericUpDown()
        Me.btnNewPassword = New System.Windows.Forms.Button()
        Me.txtPasswordConfirm = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboGroupAccount = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chbActive = New System.Windows.Forms.CheckBox()
        Me.chbPwdNeverExpired = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnVerifyUserID = New System.Windows.Forms.Button()
        Me.txtEmpName = New System.Windows.Forms.TextBox()
        Me.txtEmpCode = New System.Windows.Forms.TextBox()
        Me.btnBrowseEmp = New System.Windows.Forms.Button()
        Me.GroupEmployee = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lsvBranch = New System.Windows.Forms.ListView()
        Me.ColCompany = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColBranch = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColCompanyID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColBranchCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.nudNumDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupEmployee.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'nudNumDate
        '
        Me.nudNumDate.Location = New System.Drawing.Point(168, 145)
        Me.nudNumDate.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudNumDate.Name = "nudNumDate"
        Me.nudNumDate.Size = New System.Drawing.Size(40, 21)
        Me.nudNumDate.TabIndex = 5
        '
        'btnNewPassword
        '
        Me.btnNewPassword.Enabled = False
        Me.btnNewPassword.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNewPassword.Location = New System.Drawing.Point(287, 74)
        Me.btnNewPassword.Name = "btnNewPassword"
        Me.btnNewPassword.Size = New System.Drawing.Size(100, 23)
        Me.btnNewPassword.TabIndex = 4
        Me.btnNewPassword.Text = "New Password"
        Me.btnNewPassword.UseVisualStyleBackColor = True
        Me.btnNewPassword.Visible = False
        '
        'txtPasswordConfirm
        '
        Me.txtPasswordConfirm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPasswordConfirm.Location = New System.Drawing.Point(107, 102)
        Me.txtPasswordConfirm.MaxLength = 20
        Me.txtPasswordConfirm.Name = "txtPasswordConfirm"
        Me.txtPasswordConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordConfirm.ShortcutsEnabled = False
        Me.txtPasswordConfirm.Size = New System.Drawing.Size(174, 21)
        Me.txtPasswordConfirm.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Confirm Password :"
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(107, 76)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.ShortcutsEnabled = False
        Me.txtPassword.Size = New System.Drawing.Size(174, 21)
        Me.txtPassword.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 79)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Password :"
        '
        'cboGroupAccount
        '
        Me.cboGroupAccount.BackColor = System.Drawing.Color.Pink
        Me.cboGroupAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroupAccount.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboGroupAccount.Location = New System.Drawing.Point(107, 206)
        Me.cboGroupAccount.Name = "cboGroupAccount"
        Me.cboGroupAccount.Size = New System.Drawing.Size(174, 21)
        Me.cboGroupAccount.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 209)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 13)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "Group Account :"
        '
        'chbActive
        '
        Me.chbActive.AutoSize = True
        Me.chbActive.Location = New System.Drawing.Point(7, 169)
        Me.chbActive.Name = "chbActive"
        Me.chbActive.Size = New System.Drawing.Size(101, 17)
        Me.chbActive.TabIndex = 6
        Me.chbActive.Text = "Active Account "
        Me.chbActive.UseVisualStyleBackColor = True
        '
        'chbPwdNeverExpired
        '
        Me.chbPwdNeverExpired.AutoSize = True
        Me.chbPwdNeverExpired.Location = New System.Drawing.Point(7, 146)
        Me.chbPwdNeverExpired.Name = "chbPwdNeverExpired"
        Me.chbPwdNeverExpired.Size = New System.Drawing.Size(142, 17)
        Me.chbPwdNeverExpired.TabIndex = 4
        Me.chbPwdNeverExpired.Text = "Password Never Expires"
        Me.chbPwdNeverExpired.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(347, 367)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnOK.Location = New System.Drawing.Point(266, 367)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.Color.Pink
        Me.txtUserName.Location = New System.Drawing.Point(107, 33)
        Me.txtUserName.MaxLength = 40
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(280, 21)
        Me.txtUserName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "User Name :"
        '
        'txtUserID
        '
        Me.txtUserID.BackColor = System.Drawing.Color.Pink
        Me.txtUserID.Location = New System.Drawing.Point(107, 6)
        Me.txtUserID.MaxLength = 10
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(174, 21)
        Me.txtUserID.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "User ID :"
        '
        'btnVerifyUserID
        '
        Me.btnVerifyUserID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnVerifyUserID.Location = New System.Drawing.Point(287, 4)
        Me.btnVerifyUserID.Name = "btnVerifyUserID"
        Me.btnVerifyUserID.Size = New System.Drawing.Size(100, 23)
        Me.btnVerifyUserID.TabIndex = 1
        Me.btnVerifyUserID.Text = "Check UserID"
        Me.btnVerifyUserID.UseVisualStyleBackColor = True
        '
        'txtEmpName
        '
        Me.txtEmpName.Enabled = False
        Me.txtEmpName.Location = New System.Drawing.Point(112, 20)
        Me.txtEmpName.Name = "txtEmpName"
        Me.txtEmpName.Size = New System.Drawing.Size(200, 21)
        Me.txtEmpName.TabIndex = 1
        '
        'txtEmpCode
        '
        Me.txtEmpCode.Enabled = False
        Me.txtEmpCode.Location = New System.Drawing.Point(6, 20)
        Me.txtEmpCode.Name = "txtEmpCode"
        Me.txtEmpCode.Size = New System.Drawing.Size(100, 21)
        Me.txtEmpCode.TabIndex = 0
        '
        'btnBrowseEmp
        '
        Me.btnBrowseEmp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowseEmp.Location = New System.Drawing.Point(322, 18)
        Me.btnBrowseEmp.Name = "btnBrowseEmp"
        Me.btnBrowseEmp.Size = New System.Drawing.Size(70, 23)
        Me.btnBrowseEmp.TabIndex = 0
        Me.btnBrowseEmp.Text = "Browse"
        Me.btnBrowseEmp.UseVisualStyleBackColor = True
        '
        'GroupEmployee
        '
        Me.GroupEmployee.Controls.Add(Me.txtEmpCode)
        Me.GroupEmployee.Controls.Add(Me.txtEmpName)
        Me.GroupEmployee.Controls.Add(Me.btnBrowseEmp)
        Me.GroupEmployee.Location = New System.Drawing.Point(8, 3)
        Me.GroupEmployee.Name = "GroupEmployee"
        Me.GroupEmployee.Size = New System.Drawing.Size(418, 52)
        Me.GroupEmployee.TabIndex = 0
        Me.GroupEmployee.TabStop = False
        Me.GroupEmployee.Text = "Employee"
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 61)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(418, 274)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.cboGroupAccount)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtUserID)
        Me.TabPage1.Controls.Add(Me.nudNumDate)
        Me.TabPage1.Controls.Add(Me.chbActive)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.chbPwdNeverExpired)
        Me.TabPage1.Controls.Add(Me.btnNewPassword)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtUserName)
        Me.TabPage1.Controls.Add(Me.txtPasswordConfirm)
        Me.TabPage1.Controls.Add(Me.txtPassword)
        Me.TabPage1.Controls.Add(Me.btnVerifyUserID)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(410, 245)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Security"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.lsvBranch)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(410, 245)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Branch"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lsvBranch
        '
        Me.lsvBranch.CheckBoxes = True
        Me.lsvBranch.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColCompany, Me.ColBranch, Me.ColCompanyID, Me.ColBranchCode})
        Me.lsvBranch.FullRowSelect = True
        Me.lsvBranch.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        ListViewItem2.StateImageIndex = 0
        Me.lsvBranch.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem2})
        Me.lsvBranch.Location = New System.Drawing.Point(6, 6)
        Me.lsvBranch.Name = "lsvBranch"
        Me.lsvBranch.Size = New System.Drawing.Size(353, 231)
        Me.lsvBranch.TabIndex = 1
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
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(434, 30)
        Me.XpCaption1.TabIndex = 5
        Me.XpCaption1.Text = " User Account"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupEmployee, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(434, 337)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'frmUserProperty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 402)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserProperty"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.nudNumDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupEmployee.ResumeLayout(False)
        Me.GroupEmployee.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chbActive As System.Windows.Forms.CheckBox
    Friend WithEvents chbPwdNeverExpired As System.Windows.Forms.CheckBox
    Friend WithEvents cboGroupAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPasswordConfirm As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnNewPassword As System.Windows.Forms.Button
    Friend WithEvents nudNumDate As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnVerifyUserID As System.Windows.Forms.Button
    Friend WithEvents txtEmpName As System.Windows.Forms.TextBox
    Friend WithEvents txtEmpCode As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseEmp As System.Windows.Forms.Button
    Friend WithEvents GroupEmployee As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lsvBranch As System.Windows.Forms.ListView
    Friend WithEvents ColCompany As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColBranch As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColCompanyID As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColBranchCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
