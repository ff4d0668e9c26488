<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryWarehouse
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlWarehouse = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkSellingWarehouse = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabContact = New System.Windows.Forms.TabPage
        Me.txtEmail4 = New System.Windows.Forms.TextBox
        Me.txtTelephone4 = New System.Windows.Forms.TextBox
        Me.txtPosition4 = New System.Windows.Forms.TextBox
        Me.txtEmail3 = New System.Windows.Forms.TextBox
        Me.txtTelephone3 = New System.Windows.Forms.TextBox
        Me.txtPosition3 = New System.Windows.Forms.TextBox
        Me.txtEmail2 = New System.Windows.Forms.TextBox
        Me.txtTelephone2 = New System.Windows.Forms.TextBox
        Me.txtPosition2 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtEmail1 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtTelephone1 = New System.Windows.Forms.TextBox
        Me.txtPosition1 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtPerson4 = New System.Windows.Forms.TextBox
        Me.txtPerson3 = New System.Windows.Forms.TextBox
        Me.txtPerson2 = New System.Windows.Forms.TextBox
        Me.txtPerson1 = New System.Windows.Forms.TextBox
        Me.lblCompany = New System.Windows.Forms.Label
        Me.cboBranch = New System.Windows.Forms.ComboBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtVanDesc = New System.Windows.Forms.TextBox
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.txtVanNo = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtLatitude = New System.Windows.Forms.TextBox
        Me.txtLongitude = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.pnlWarehouse.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabContact.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.InactiveGradientHighColor = System.Drawing.Color.LimeGreen
        Me.XpCaption1.InactiveGradientLowColor = System.Drawing.Color.DarkGreen
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(594, 30)
        Me.XpCaption1.TabIndex = 1
        Me.XpCaption1.Text = "Warehouse"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(12, 428)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 32)
        Me.btnSave.TabIndex = 1
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(106, 428)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'pnlWarehouse
        '
        Me.pnlWarehouse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlWarehouse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWarehouse.Controls.Add(Me.Label2)
        Me.pnlWarehouse.Controls.Add(Me.chkSellingWarehouse)
        Me.pnlWarehouse.Controls.Add(Me.TabControl1)
        Me.pnlWarehouse.Controls.Add(Me.lblCompany)
        Me.pnlWarehouse.Controls.Add(Me.cboBranch)
        Me.pnlWarehouse.Controls.Add(Me.txtTel)
        Me.pnlWarehouse.Controls.Add(Me.Label1)
        Me.pnlWarehouse.Controls.Add(Me.Label11)
        Me.pnlWarehouse.Controls.Add(Me.Label6)
        Me.pnlWarehouse.Controls.Add(Me.txtVanDesc)
        Me.pnlWarehouse.Controls.Add(Me.txtFax)
        Me.pnlWarehouse.Controls.Add(Me.txtVanNo)
        Me.pnlWarehouse.Controls.Add(Me.Label9)
        Me.pnlWarehouse.Controls.Add(Me.Label4)
        Me.pnlWarehouse.Controls.Add(Me.Label5)
        Me.pnlWarehouse.Controls.Add(Me.txtLatitude)
        Me.pnlWarehouse.Controls.Add(Me.txtLongitude)
        Me.pnlWarehouse.Controls.Add(Me.Label10)
        Me.pnlWarehouse.Location = New System.Drawing.Point(12, 37)
        Me.pnlWarehouse.Name = "pnlWarehouse"
        Me.pnlWarehouse.Size = New System.Drawing.Size(570, 385)
        Me.pnlWarehouse.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(19, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 20)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Company :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSellingWarehouse
        '
        Me.chkSellingWarehouse.AutoSize = True
        Me.chkSellingWarehouse.ForeColor = System.Drawing.Color.Red
        Me.chkSellingWarehouse.Location = New System.Drawing.Point(424, 76)
        Me.chkSellingWarehouse.Name = "chkSellingWarehouse"
        Me.chkSellingWarehouse.Size = New System.Drawing.Size(114, 17)
        Me.chkSellingWarehouse.TabIndex = 22
        Me.chkSellingWarehouse.Text = "Selling Warehouse"
        Me.chkSellingWarehouse.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabContact)
        Me.TabControl1.Location = New System.Drawing.Point(3, 181)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(562, 199)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 8
        '
        'TabContact
        '
        Me.TabContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabContact.Controls.Add(Me.txtEmail4)
        Me.TabContact.Controls.Add(Me.txtTelephone4)
        Me.TabContact.Controls.Add(Me.txtPosition4)
        Me.TabContact.Controls.Add(Me.txtEmail3)
        Me.TabContact.Controls.Add(Me.txtTelephone3)
        Me.TabContact.Controls.Add(Me.txtPosition3)
        Me.TabContact.Controls.Add(Me.txtEmail2)
        Me.TabContact.Controls.Add(Me.txtTelephone2)
        Me.TabContact.Controls.Add(Me.txtPosition2)
        Me.TabContact.Controls.Add(Me.Label19)
        Me.TabContact.Controls.Add(Me.txtEmail1)
        Me.TabContact.Controls.Add(Me.Label18)
        Me.TabContact.Controls.Add(Me.txtTelephone1)
        Me.TabContact.Controls.Add(Me.txtPosition1)
        Me.TabContact.Controls.Add(Me.Label17)
        Me.TabContact.Controls.Add(Me.Label16)
        Me.TabContact.Controls.Add(Me.txtPerson4)
        Me.TabContact.Controls.Add(Me.txtPerson3)
        Me.TabContact.Controls.Add(Me.txtPerson2)
        Me.TabContact.Controls.Add(Me.txtPerson1)
        Me.TabContact.Location = New System.Drawing.Point(4, 25)
        Me.TabContact.Name = "TabContact"
        Me.TabContact.Padding = New System.Windows.Forms.Padding(3)
        Me.TabContact.Size = New System.Drawing.Size(554, 170)
        Me.TabContact.TabIndex = 1
        Me.TabContact.Text = "Contact"
        Me.TabContact.UseVisualStyleBackColor = True
        '
        'txtEmail4
        '
        Me.txtEmail4.Location = New System.Drawing.Point(398, 111)
        Me.txtEmail4.MaxLength = 30
        Me.txtEmail4.Name = "txtEmail4"
        Me.txtEmail4.Size = New System.Drawing.Size(148, 21)
        Me.txtEmail4.TabIndex = 15
        Me.txtEmail4.Text = "Email4"
        '
        'txtTelephone4
        '
        Me.txtTelephone4.Location = New System.Drawing.Point(292, 111)
        Me.txtTelephone4.MaxLength = 30
        Me.txtTelephone4.Name = "txtTelephone4"
        Me.txtTelephone4.Size = New System.Drawing.Size(100, 21)
        Me.txtTelephone4.TabIndex = 14
        Me.txtTelephone4.Text = "Telephone4"
        '
        'txtPosition4
        '
        Me.txtPosition4.Location = New System.Drawing.Point(182, 111)
        Me.txtPosition4.MaxLength = 30
        Me.txtPosition4.Name = "txtPosition4"
        Me.txtPosition4.Size = New System.Drawing.Size(104, 21)
        Me.txtPosition4.TabIndex = 13
        Me.txtPosition4.Text = "Position4"
        '
        'txtEmail3
        '
        Me.txtEmail3.Location = New System.Drawing.Point(398, 84)
        Me.txtEmail3.MaxLength = 30
        Me.txtEmail3.Name = "txtEmail3"
        Me.txtEmail3.Size = New System.Drawing.Size(148, 21)
        Me.txtEmail3.TabIndex = 11
        Me.txtEmail3.Text = "Email3"
        '
        'txtTelephone3
        '
        Me.txtTelephone3.Location = New System.Drawing.Point(292, 84)
        Me.txtTelephone3.MaxLength = 30
        Me.txtTelephone3.Name = "txtTelephone3"
        Me.txtTelephone3.Size = New System.Drawing.Size(100, 21)
        Me.txtTelephone3.TabIndex = 10
        Me.txtTelephone3.Text = "Telephone3"
        '
        'txtPosition3
        '
        Me.txtPosition3.Location = New System.Drawing.Point(182, 84)
        Me.txtPosition3.MaxLength = 30
        Me.txtPosition3.Name = "txtPosition3"
        Me.txtPosition3.Size = New System.Drawing.Size(104, 21)
        Me.txtPosition3.TabIndex = 9
        Me.txtPosition3.Text = "Position3"
        '
        'txtEmail2
        '
        Me.txtEmail2.Location = New System.Drawing.Point(398, 57)
        Me.txtEmail2.MaxLength = 30
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.Size = New System.Drawing.Size(148, 21)
        Me.txtEmail2.TabIndex = 7
        Me.txtEmail2.Text = "Email2"
        '
        'txtTelephone2
        '
        Me.txtTelephone2.Location = New System.Drawing.Point(292, 57)
        Me.txtTelephone2.MaxLength = 30
        Me.txtTelephone2.Name = "txtTelephone2"
        Me.txtTelephone2.Size = New System.Drawing.Size(100, 21)
        Me.txtTelephone2.TabIndex = 6
        Me.txtTelephone2.Text = "Telephone2"
        '
        'txtPosition2
        '
        Me.txtPosition2.Location = New System.Drawing.Point(182, 57)
        Me.txtPosition2.MaxLength = 30
        Me.txtPosition2.Name = "txtPosition2"
        Me.txtPosition2.Size = New System.Drawing.Size(104, 21)
        Me.txtPosition2.TabIndex = 5
        Me.txtPosition2.Text = "Position2"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.Location = New System.Drawing.Point(402, 14)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 13)
        Me.Label19.TabIndex = 47
        Me.Label19.Text = "E-mail"
        '
        'txtEmail1
        '
        Me.txtEmail1.Location = New System.Drawing.Point(398, 30)
        Me.txtEmail1.MaxLength = 30
        Me.txtEmail1.Name = "txtEmail1"
        Me.txtEmail1.Size = New System.Drawing.Size(148, 21)
        Me.txtEmail1.TabIndex = 3
        Me.txtEmail1.Text = "Email1"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label18.Location = New System.Drawing.Point(296, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 13)
        Me.Label18.TabIndex = 45
        Me.Label18.Text = "Telephone"
        '
        'txtTelephone1
        '
        Me.txtTelephone1.Location = New System.Drawing.Point(292, 30)
        Me.txtTelephone1.MaxLength = 30
        Me.txtTelephone1.Name = "txtTelephone1"
        Me.txtTelephone1.Size = New System.Drawing.Size(100, 21)
        Me.txtTelephone1.TabIndex = 2
        Me.txtTelephone1.Text = "Telephone1"
        '
        'txtPosition1
        '
        Me.txtPosition1.Location = New System.Drawing.Point(182, 30)
        Me.txtPosition1.MaxLength = 30
        Me.txtPosition1.Name = "txtPosition1"
        Me.txtPosition1.Size = New System.Drawing.Size(104, 21)
        Me.txtPosition1.TabIndex = 1
        Me.txtPosition1.Text = "Position1"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(186, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 13)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Position"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(11, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 13)
        Me.Label16.TabIndex = 42
        Me.Label16.Text = "Name"
        '
        'txtPerson4
        '
        Me.txtPerson4.Location = New System.Drawing.Point(6, 111)
        Me.txtPerson4.MaxLength = 30
        Me.txtPerson4.Name = "txtPerson4"
        Me.txtPerson4.Size = New System.Drawing.Size(170, 21)
        Me.txtPerson4.TabIndex = 12
        Me.txtPerson4.Text = "Person4"
        '
        'txtPerson3
        '
        Me.txtPerson3.Location = New System.Drawing.Point(6, 84)
        Me.txtPerson3.MaxLength = 30
        Me.txtPerson3.Name = "txtPerson3"
        Me.txtPerson3.Size = New System.Drawing.Size(170, 21)
        Me.txtPerson3.TabIndex = 8
        Me.txtPerson3.Text = "Person3"
        '
        'txtPerson2
        '
        Me.txtPerson2.Location = New System.Drawing.Point(6, 57)
        Me.txtPerson2.MaxLength = 30
        Me.txtPerson2.Name = "txtPerson2"
        Me.txtPerson2.Size = New System.Drawing.Size(170, 21)
        Me.txtPerson2.TabIndex = 4
        Me.txtPerson2.Text = "Person2"
        '
        'txtPerson1
        '
        Me.txtPerson1.Location = New System.Drawing.Point(6, 30)
        Me.txtPerson1.MaxLength = 30
        Me.txtPerson1.Name = "txtPerson1"
        Me.txtPerson1.Size = New System.Drawing.Size(170, 21)
        Me.txtPerson1.TabIndex = 0
        Me.txtPerson1.Text = "Person1"
        '
        'lblCompany
        '
        Me.lblCompany.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCompany.Location = New System.Drawing.Point(94, 10)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(250, 20)
        Me.lblCompany.TabIndex = 20
        Me.lblCompany.Text = "Company"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboBranch
        '
        Me.cboBranch.BackColor = System.Drawing.Color.Pink
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboBranch.FormattingEnabled = True
        Me.cboBranch.Location = New System.Drawing.Point(94, 35)
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.Size = New System.Drawing.Size(250, 21)
        Me.cboBranch.TabIndex = 0
        '
        'txtTel
        '
        Me.txtTel.Enabled = False
        Me.txtTel.Location = New System.Drawing.Point(94, 127)
        Me.txtTel.MaxLength = 20
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(144, 21)
        Me.txtTel.TabIndex = 3
        Me.txtTel.Text = "txtTel"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(19, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Telephone :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(19, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 20)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Branch :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(22, 157)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Fax :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtVanDesc
        '
        Me.txtVanDesc.BackColor = System.Drawing.Color.Pink
        Me.txtVanDesc.Location = New System.Drawing.Point(94, 100)
        Me.txtVanDesc.MaxLength = 30
        Me.txtVanDesc.Name = "txtVanDesc"
        Me.txtVanDesc.Size = New System.Drawing.Size(300, 21)
        Me.txtVanDesc.TabIndex = 2
        Me.txtVanDesc.Text = "txtVanDesc"
        '
        'txtFax
        '
        Me.txtFax.Enabled = False
        Me.txtFax.Location = New System.Drawing.Point(94, 154)
        Me.txtFax.MaxLength = 20
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(144, 21)
        Me.txtFax.TabIndex = 4
        Me.txtFax.Text = "txtFax"
        '
        'txtVanNo
        '
        Me.txtVanNo.BackColor = System.Drawing.Color.Pink
        Me.txtVanNo.Location = New System.Drawing.Point(94, 74)
        Me.txtVanNo.MaxLength = 5
        Me.txtVanNo.Name = "txtVanNo"
        Me.txtVanNo.Size = New System.Drawing.Size(80, 21)
        Me.txtVanNo.TabIndex = 1
        Me.txtVanNo.Text = "txtVanNo"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(244, 130)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Latitude :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Name :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Code :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLatitude
        '
        Me.txtLatitude.Location = New System.Drawing.Point(319, 127)
        Me.txtLatitude.MaxLength = 30
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.Size = New System.Drawing.Size(144, 21)
        Me.txtLatitude.TabIndex = 5
        Me.txtLatitude.Text = "txtLatitude"
        '
        'txtLongitude
        '
        Me.txtLongitude.Location = New System.Drawing.Point(319, 154)
        Me.txtLongitude.MaxLength = 30
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.Size = New System.Drawing.Size(144, 21)
        Me.txtLongitude.TabIndex = 6
        Me.txtLongitude.Text = "txtLongitude"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(244, 157)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 13)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Longitude :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmEntryWarehouse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 472)
        Me.Controls.Add(Me.pnlWarehouse)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntryWarehouse"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlWarehouse.ResumeLayout(False)
        Me.pnlWarehouse.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabContact.ResumeLayout(False)
        Me.TabContact.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlWarehouse As System.Windows.Forms.Panel
    Friend WithEvents txtVanDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtVanNo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtLongitude As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLatitude As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents TabContact As System.Windows.Forms.TabPage
    Friend WithEvents txtPerson4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPerson3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPerson2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPerson1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPosition1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtEmail4 As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPosition4 As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail3 As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPosition3 As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPosition2 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtEmail1 As System.Windows.Forms.TextBox
    Friend WithEvents chkSellingWarehouse As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
