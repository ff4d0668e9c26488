<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntrySupplier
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
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption()
        Me.pnlSupplier = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabAddress = New System.Windows.Forms.TabPage()
        Me.txtLinkMap = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtWebSite = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.txtLongitude = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLatitude = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.TabContact = New System.Windows.Forms.TabPage()
        Me.txtPerson4 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPerson3 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtPerson2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPerson1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSuppName = New System.Windows.Forms.TextBox()
        Me.txtSuppCode = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlSupplier.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabAddress.SuspendLayout()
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
        Me.XpCaption1.Size = New System.Drawing.Size(514, 30)
        Me.XpCaption1.TabIndex = 0
        Me.XpCaption1.Text = "Supplier"
        '
        'pnlSupplier
        '
        Me.pnlSupplier.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSupplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSupplier.Controls.Add(Me.TabControl1)
        Me.pnlSupplier.Controls.Add(Me.txtSuppName)
        Me.pnlSupplier.Controls.Add(Me.txtSuppCode)
        Me.pnlSupplier.Controls.Add(Me.Label4)
        Me.pnlSupplier.Controls.Add(Me.Label5)
        Me.pnlSupplier.Location = New System.Drawing.Point(12, 36)
        Me.pnlSupplier.Name = "pnlSupplier"
        Me.pnlSupplier.Size = New System.Drawing.Size(490, 340)
        Me.pnlSupplier.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabAddress)
        Me.TabControl1.Controls.Add(Me.TabContact)
        Me.TabControl1.Location = New System.Drawing.Point(3, 73)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(482, 262)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 2
        '
        'TabAddress
        '
        Me.TabAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabAddress.Controls.Add(Me.txtLinkMap)
        Me.TabAddress.Controls.Add(Me.Label15)
        Me.TabAddress.Controls.Add(Me.txtWebSite)
        Me.TabAddress.Controls.Add(Me.Label7)
        Me.TabAddress.Controls.Add(Me.txtAddress1)
        Me.TabAddress.Controls.Add(Me.Label3)
        Me.TabAddress.Controls.Add(Me.Label9)
        Me.TabAddress.Controls.Add(Me.txtAddress2)
        Me.TabAddress.Controls.Add(Me.txtTel)
        Me.TabAddress.Controls.Add(Me.txtLongitude)
        Me.TabAddress.Controls.Add(Me.Label1)
        Me.TabAddress.Controls.Add(Me.txtLatitude)
        Me.TabAddress.Controls.Add(Me.Label10)
        Me.TabAddress.Controls.Add(Me.Label6)
        Me.TabAddress.Controls.Add(Me.txtFax)
        Me.TabAddress.Location = New System.Drawing.Point(4, 25)
        Me.TabAddress.Name = "TabAddress"
        Me.TabAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAddress.Size = New System.Drawing.Size(474, 233)
        Me.TabAddress.TabIndex = 0
        Me.TabAddress.Text = "Address"
        Me.TabAddress.UseVisualStyleBackColor = True
        '
        'txtLinkMap
        '
        Me.txtLinkMap.Location = New System.Drawing.Point(90, 188)
        Me.txtLinkMap.MaxLength = 30
        Me.txtLinkMap.Name = "txtLinkMap"
        Me.txtLinkMap.Size = New System.Drawing.Size(224, 21)
        Me.txtLinkMap.TabIndex = 7
        Me.txtLinkMap.Text = "txtLinkMap"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(2, 191)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(82, 13)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "URL for Map :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebSite
        '
        Me.txtWebSite.Location = New System.Drawing.Point(90, 162)
        Me.txtWebSite.MaxLength = 30
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(224, 21)
        Me.txtWebSite.TabIndex = 6
        Me.txtWebSite.Text = "txtWebSite"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(13, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Web Site :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddress1
        '
        Me.txtAddress1.BackColor = System.Drawing.Color.Pink
        Me.txtAddress1.Location = New System.Drawing.Point(90, 20)
        Me.txtAddress1.MaxLength = 100
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(369, 21)
        Me.txtAddress1.TabIndex = 0
        Me.txtAddress1.Text = "txtAddress1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(10, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Address :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(15, 133)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Latitude :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(90, 46)
        Me.txtAddress2.MaxLength = 100
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(369, 21)
        Me.txtAddress2.TabIndex = 1
        Me.txtAddress2.Text = "txtAddress2"
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(90, 72)
        Me.txtTel.MaxLength = 20
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(144, 21)
        Me.txtTel.TabIndex = 2
        Me.txtTel.Text = "txtTel"
        '
        'txtLongitude
        '
        Me.txtLongitude.Location = New System.Drawing.Point(315, 130)
        Me.txtLongitude.MaxLength = 30
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.Size = New System.Drawing.Size(144, 21)
        Me.txtLongitude.TabIndex = 5
        Me.txtLongitude.Text = "txtLongitude"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(10, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Telephone :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLatitude
        '
        Me.txtLatitude.Location = New System.Drawing.Point(90, 130)
        Me.txtLatitude.MaxLength = 30
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.Size = New System.Drawing.Size(144, 21)
        Me.txtLatitude.TabIndex = 4
        Me.txtLatitude.Text = "txtLatitude"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(240, 133)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 13)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Longitude :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(25, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Fax :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(90, 98)
        Me.txtFax.MaxLength = 20
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(144, 21)
        Me.txtFax.TabIndex = 3
        Me.txtFax.Text = "txtFax"
        '
        'TabContact
        '
        Me.TabContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabContact.Controls.Add(Me.txtPerson4)
        Me.TabContact.Controls.Add(Me.Label13)
        Me.TabContact.Controls.Add(Me.txtPerson3)
        Me.TabContact.Controls.Add(Me.Label14)
        Me.TabContact.Controls.Add(Me.txtPerson2)
        Me.TabContact.Controls.Add(Me.Label12)
        Me.TabContact.Controls.Add(Me.txtPerson1)
        Me.TabContact.Controls.Add(Me.Label11)
        Me.TabContact.Location = New System.Drawing.Point(4, 25)
        Me.TabContact.Name = "TabContact"
        Me.TabContact.Padding = New System.Windows.Forms.Padding(3)
        Me.TabContact.Size = New System.Drawing.Size(474, 233)
        Me.TabContact.TabIndex = 1
        Me.TabContact.Text = "Contact"
        Me.TabContact.UseVisualStyleBackColor = True
        '
        'txtPerson4
        '
        Me.txtPerson4.Location = New System.Drawing.Point(84, 98)
        Me.txtPerson4.MaxLength = 30
        Me.txtPerson4.Name = "txtPerson4"
        Me.txtPerson4.Size = New System.Drawing.Size(300, 21)
        Me.txtPerson4.TabIndex = 3
        Me.txtPerson4.Text = "txtPerson4"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(16, 101)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 13)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Contact :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPerson3
        '
        Me.txtPerson3.Location = New System.Drawing.Point(84, 72)
        Me.txtPerson3.MaxLength = 30
        Me.txtPerson3.Name = "txtPerson3"
        Me.txtPerson3.Size = New System.Drawing.Size(300, 21)
        Me.txtPerson3.TabIndex = 2
        Me.txtPerson3.Text = "txtPerson3"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(16, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 13)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "Contact :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPerson2
        '
        Me.txtPerson2.Location = New System.Drawing.Point(84, 46)
        Me.txtPerson2.MaxLength = 30
        Me.txtPerson2.Name = "txtPerson2"
        Me.txtPerson2.Size = New System.Drawing.Size(300, 21)
        Me.txtPerson2.TabIndex = 1
        Me.txtPerson2.Text = "txtPerson2"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(16, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Contact :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPerson1
        '
        Me.txtPerson1.Location = New System.Drawing.Point(84, 20)
        Me.txtPerson1.MaxLength = 30
        Me.txtPerson1.Name = "txtPerson1"
        Me.txtPerson1.Size = New System.Drawing.Size(300, 21)
        Me.txtPerson1.TabIndex = 0
        Me.txtPerson1.Text = "txtPerson1"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(16, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Contact :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSuppName
        '
        Me.txtSuppName.BackColor = System.Drawing.Color.Pink
        Me.txtSuppName.Location = New System.Drawing.Point(94, 46)
        Me.txtSuppName.MaxLength = 50
        Me.txtSuppName.Name = "txtSuppName"
        Me.txtSuppName.Size = New System.Drawing.Size(300, 21)
        Me.txtSuppName.TabIndex = 1
        Me.txtSuppName.Text = "txtSuppName"
        '
        'txtSuppCode
        '
        Me.txtSuppCode.BackColor = System.Drawing.Color.Pink
        Me.txtSuppCode.Location = New System.Drawing.Point(94, 20)
        Me.txtSuppCode.MaxLength = 5
        Me.txtSuppCode.Name = "txtSuppCode"
        Me.txtSuppCode.Size = New System.Drawing.Size(80, 21)
        Me.txtSuppCode.TabIndex = 0
        Me.txtSuppCode.Text = "txtSuppCode"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Name :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Code :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(12, 382)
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
        Me.btnClose.Location = New System.Drawing.Point(106, 382)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'frmEntrySupplier
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(514, 426)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlSupplier)
        Me.Controls.Add(Me.XpCaption1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmEntrySupplier"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlSupplier.ResumeLayout(False)
        Me.pnlSupplier.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabAddress.ResumeLayout(False)
        Me.TabAddress.PerformLayout()
        Me.TabContact.ResumeLayout(False)
        Me.TabContact.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents pnlSupplier As System.Windows.Forms.Panel
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtSuppName As System.Windows.Forms.TextBox
    Friend WithEvents txtSuppCode As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
   Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
   Friend WithEvents TabAddress As System.Windows.Forms.TabPage
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtLongitude As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLatitude As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents TabContact As System.Windows.Forms.TabPage
    Friend WithEvents txtPerson4 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPerson3 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPerson2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPerson1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
   Friend WithEvents txtLinkMap As System.Windows.Forms.TextBox
   Friend WithEvents Label15 As System.Windows.Forms.Label
   Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
   Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
