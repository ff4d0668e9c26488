<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComboSet_Step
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.XpCaption1 = New SteepValley.Windows.Forms.XPCaption
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblCSetNo = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblCSetDesc = New System.Windows.Forms.Label
        Me.rdoDiscount = New System.Windows.Forms.RadioButton
        Me.gbDiscount = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDiscBaht = New System.Windows.Forms.TextBox
        Me.rdoFreeProduct = New System.Windows.Forms.RadioButton
        Me.gbFree = New System.Windows.Forms.GroupBox
        Me.chbFreeGroup = New System.Windows.Forms.CheckBox
        Me.gbFreeGroup = New System.Windows.Forms.GroupBox
        Me.txtFreeGroupCode = New System.Windows.Forms.TextBox
        Me.btnFreeGroupLookup = New System.Windows.Forms.Button
        Me.lblFreeGroupDesc = New System.Windows.Forms.Label
        Me.txtFreeGroupQty = New System.Windows.Forms.TextBox
        Me.txtFreeGroupGLAccount = New System.Windows.Forms.TextBox
        Me.gbFreeItem = New System.Windows.Forms.GroupBox
        Me.txtFreeCode1 = New System.Windows.Forms.TextBox
        Me.btnLookupFreeCode1 = New System.Windows.Forms.Button
        Me.txtFreeQty1 = New System.Windows.Forms.TextBox
        Me.cboFreeUnit1 = New System.Windows.Forms.ComboBox
        Me.txtFreeGLAccount1 = New System.Windows.Forms.TextBox
        Me.txtFreeCode2 = New System.Windows.Forms.TextBox
        Me.btnLookupFreeCode2 = New System.Windows.Forms.Button
        Me.txtFreeQty2 = New System.Windows.Forms.TextBox
        Me.cboFreeUnit2 = New System.Windows.Forms.ComboBox
        Me.txtFreeGLAccount2 = New System.Windows.Forms.TextBox
        Me.txtFreeCode3 = New System.Windows.Forms.TextBox
        Me.btnLookupFreeCode3 = New System.Windows.Forms.Button
        Me.txtFreeQty3 = New System.Windows.Forms.TextBox
        Me.cboFreeUnit3 = New System.Windows.Forms.ComboBox
        Me.txtFreeGLAccount3 = New System.Windows.Forms.TextBox
        Me.txtFreeCode4 = New System.Windows.Forms.TextBox
        Me.btnLookupFreeCode4 = New System.Windows.Forms.Button
        Me.txtFreeQty4 = New System.Windows.Forms.TextBox
        Me.cboFreeUnit4 = New System.Windows.Forms.ComboBox
        Me.txtFreeGLAccount4 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.gbDiscount.SuspendLayout()
        Me.gbFree.SuspendLayout()
        Me.gbFreeGroup.SuspendLayout()
        Me.gbFreeItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(640, 24)
        Me.XpCaption1.Text = "Combo Set Step"
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.Text = "Promotion No. :"
        '
        'lblCSetNo
        '
        Me.lblCSetNo.Location = New System.Drawing.Point(110, 33)
        Me.lblCSetNo.Name = "lblCSetNo"
        Me.lblCSetNo.Size = New System.Drawing.Size(150, 16)
        Me.lblCSetNo.Text = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(270, 33)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 16)
        Me.Label16.Text = "Description :"
        '
        'lblCSetDesc
        '
        Me.lblCSetDesc.Location = New System.Drawing.Point(350, 33)
        Me.lblCSetDesc.Name = "lblCSetDesc"
        Me.lblCSetDesc.Size = New System.Drawing.Size(280, 16)
        Me.lblCSetDesc.Text = ""
        '
        'rdoDiscount
        '
        Me.rdoDiscount.Location = New System.Drawing.Point(8, 58)
        Me.rdoDiscount.Name = "rdoDiscount"
        Me.rdoDiscount.Size = New System.Drawing.Size(150, 20)
        Me.rdoDiscount.Text = "Discount Amount"
        '
        'gbDiscount
        '
        Me.gbDiscount.Location = New System.Drawing.Point(8, 80)
        Me.gbDiscount.Name = "gbDiscount"
        Me.gbDiscount.Size = New System.Drawing.Size(624, 50)
        Me.gbDiscount.Text = "Discount"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 16)
        Me.Label9.Text = "Discount (Baht)"
        '
        'txtDiscBaht
        '
        Me.txtDiscBaht.Location = New System.Drawing.Point(110, 19)
        Me.txtDiscBaht.Name = "txtDiscBaht"
        Me.txtDiscBaht.Size = New System.Drawing.Size(100, 21)
        Me.txtDiscBaht.Text = ""
        '
        'rdoFreeProduct
        '
        Me.rdoFreeProduct.Location = New System.Drawing.Point(8, 136)
        Me.rdoFreeProduct.Name = "rdoFreeProduct"
        Me.rdoFreeProduct.Size = New System.Drawing.Size(150, 20)
        Me.rdoFreeProduct.Text = "Free Product"
        '
        'gbFree
        '
        Me.gbFree.Location = New System.Drawing.Point(8, 158)
        Me.gbFree.Name = "gbFree"
        Me.gbFree.Size = New System.Drawing.Size(624, 250)
        Me.gbFree.Text = "Free Product"
        '
        'chbFreeGroup
        '
        Me.chbFreeGroup.Location = New System.Drawing.Point(8, 18)
        Me.chbFreeGroup.Name = "chbFreeGroup"
        Me.chbFreeGroup.Size = New System.Drawing.Size(200, 20)
        Me.chbFreeGroup.Text = "Use Free By Group"
        '
        'gbFreeGroup
        '
        Me.gbFreeGroup.Location = New System.Drawing.Point(8, 40)
        Me.gbFreeGroup.Name = "gbFreeGroup"
        Me.gbFreeGroup.Size = New System.Drawing.Size(608, 50)
        Me.gbFreeGroup.Text = "Free By Group"
        '
        'txtFreeGroupCode
        '
        Me.txtFreeGroupCode.Location = New System.Drawing.Point(8, 19)
        Me.txtFreeGroupCode.Name = "txtFreeGroupCode"
        Me.txtFreeGroupCode.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGroupCode.Text = ""
        '
        'btnFreeGroupLookup
        '
        Me.btnFreeGroupLookup.Location = New System.Drawing.Point(110, 18)
        Me.btnFreeGroupLookup.Name = "btnFreeGroupLookup"
        Me.btnFreeGroupLookup.Size = New System.Drawing.Size(26, 23)
        Me.btnFreeGroupLookup.Text = "..."
        '
        'lblFreeGroupDesc
        '
        Me.lblFreeGroupDesc.Location = New System.Drawing.Point(140, 22)
        Me.lblFreeGroupDesc.Name = "lblFreeGroupDesc"
        Me.lblFreeGroupDesc.Size = New System.Drawing.Size(200, 16)
        Me.lblFreeGroupDesc.Text = ""
        '
        'txtFreeGroupQty
        '
        Me.txtFreeGroupQty.Location = New System.Drawing.Point(344, 19)
        Me.txtFreeGroupQty.Name = "txtFreeGroupQty"
        Me.txtFreeGroupQty.Size = New System.Drawing.Size(60, 21)
        Me.txtFreeGroupQty.Text = ""
        '
        'txtFreeGroupGLAccount
        '
        Me.txtFreeGroupGLAccount.Location = New System.Drawing.Point(410, 19)
        Me.txtFreeGroupGLAccount.Name = "txtFreeGroupGLAccount"
        Me.txtFreeGroupGLAccount.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGroupGLAccount.Text = ""
        '
        'gbFreeItem
        '
        Me.gbFreeItem.Location = New System.Drawing.Point(8, 94)
        Me.gbFreeItem.Name = "gbFreeItem"
        Me.gbFreeItem.Size = New System.Drawing.Size(608, 150)
        Me.gbFreeItem.Text = "Free By Item"
        '
        'txtFreeCode1
        '
        Me.txtFreeCode1.Location = New System.Drawing.Point(8, 40)
        Me.txtFreeCode1.Name = "txtFreeCode1"
        Me.txtFreeCode1.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeCode1.Text = ""
        Me.txtFreeCode1.Tag = "1"
        '
        'btnLookupFreeCode1
        '
        Me.btnLookupFreeCode1.Location = New System.Drawing.Point(110, 39)
        Me.btnLookupFreeCode1.Name = "btnLookupFreeCode1"
        Me.btnLookupFreeCode1.Size = New System.Drawing.Size(26, 23)
        Me.btnLookupFreeCode1.Text = "..."
        Me.btnLookupFreeCode1.Tag = "1"
        '
        'txtFreeQty1
        '
        Me.txtFreeQty1.Location = New System.Drawing.Point(140, 40)
        Me.txtFreeQty1.Name = "txtFreeQty1"
        Me.txtFreeQty1.Size = New System.Drawing.Size(60, 21)
        Me.txtFreeQty1.Text = ""
        '
        'cboFreeUnit1
        '
        Me.cboFreeUnit1.Location = New System.Drawing.Point(204, 40)
        Me.cboFreeUnit1.Name = "cboFreeUnit1"
        Me.cboFreeUnit1.Size = New System.Drawing.Size(100, 21)
        Me.cboFreeUnit1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtFreeGLAccount1
        '
        Me.txtFreeGLAccount1.Location = New System.Drawing.Point(308, 40)
        Me.txtFreeGLAccount1.Name = "txtFreeGLAccount1"
        Me.txtFreeGLAccount1.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGLAccount1.Text = ""
        '
        'txtFreeCode2
        '
        Me.txtFreeCode2.Location = New System.Drawing.Point(8, 66)
        Me.txtFreeCode2.Name = "txtFreeCode2"
        Me.txtFreeCode2.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeCode2.Text = ""
        Me.txtFreeCode2.Tag = "2"
        '
        'btnLookupFreeCode2
        '
        Me.btnLookupFreeCode2.Location = New System.Drawing.Point(110, 65)
        Me.btnLookupFreeCode2.Name = "btnLookupFreeCode2"
        Me.btnLookupFreeCode2.Size = New System.Drawing.Size(26, 23)
        Me.btnLookupFreeCode2.Text = "..."
        Me.btnLookupFreeCode2.Tag = "2"
        '
        'txtFreeQty2
        '
        Me.txtFreeQty2.Location = New System.Drawing.Point(140, 66)
        Me.txtFreeQty2.Name = "txtFreeQty2"
        Me.txtFreeQty2.Size = New System.Drawing.Size(60, 21)
        Me.txtFreeQty2.Text = ""
        '
        'cboFreeUnit2
        '
        Me.cboFreeUnit2.Location = New System.Drawing.Point(204, 66)
        Me.cboFreeUnit2.Name = "cboFreeUnit2"
        Me.cboFreeUnit2.Size = New System.Drawing.Size(100, 21)
        Me.cboFreeUnit2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtFreeGLAccount2
        '
        Me.txtFreeGLAccount2.Location = New System.Drawing.Point(308, 66)
        Me.txtFreeGLAccount2.Name = "txtFreeGLAccount2"
        Me.txtFreeGLAccount2.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGLAccount2.Text = ""
        '
        'txtFreeCode3
        '
        Me.txtFreeCode3.Location = New System.Drawing.Point(8, 92)
        Me.txtFreeCode3.Name = "txtFreeCode3"
        Me.txtFreeCode3.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeCode3.Text = ""
        Me.txtFreeCode3.Tag = "3"
        '
        'btnLookupFreeCode3
        '
        Me.btnLookupFreeCode3.Location = New System.Drawing.Point(110, 91)
        Me.btnLookupFreeCode3.Name = "btnLookupFreeCode3"
        Me.btnLookupFreeCode3.Size = New System.Drawing.Size(26, 23)
        Me.btnLookupFreeCode3.Text = "..."
        Me.btnLookupFreeCode3.Tag = "3"
        '
        'txtFreeQty3
        '
        Me.txtFreeQty3.Location = New System.Drawing.Point(140, 92)
        Me.txtFreeQty3.Name = "txtFreeQty3"
        Me.txtFreeQty3.Size = New System.Drawing.Size(60, 21)
        Me.txtFreeQty3.Text = ""
        '
        'cboFreeUnit3
        '
        Me.cboFreeUnit3.Location = New System.Drawing.Point(204, 92)
        Me.cboFreeUnit3.Name = "cboFreeUnit3"
        Me.cboFreeUnit3.Size = New System.Drawing.Size(100, 21)
        Me.cboFreeUnit3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtFreeGLAccount3
        '
        Me.txtFreeGLAccount3.Location = New System.Drawing.Point(308, 92)
        Me.txtFreeGLAccount3.Name = "txtFreeGLAccount3"
        Me.txtFreeGLAccount3.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGLAccount3.Text = ""
        '
        'txtFreeCode4
        '
        Me.txtFreeCode4.Location = New System.Drawing.Point(8, 118)
        Me.txtFreeCode4.Name = "txtFreeCode4"
        Me.txtFreeCode4.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeCode4.Text = ""
        Me.txtFreeCode4.Tag = "4"
        '
        'btnLookupFreeCode4
        '
        Me.btnLookupFreeCode4.Location = New System.Drawing.Point(110, 117)
        Me.btnLookupFreeCode4.Name = "btnLookupFreeCode4"
        Me.btnLookupFreeCode4.Size = New System.Drawing.Size(26, 23)
        Me.btnLookupFreeCode4.Text = "..."
        Me.btnLookupFreeCode4.Tag = "4"
        '
        'txtFreeQty4
        '
        Me.txtFreeQty4.Location = New System.Drawing.Point(140, 118)
        Me.txtFreeQty4.Name = "txtFreeQty4"
        Me.txtFreeQty4.Size = New System.Drawing.Size(60, 21)
        Me.txtFreeQty4.Text = ""
        '
        'cboFreeUnit4
        '
        Me.cboFreeUnit4.Location = New System.Drawing.Point(204, 118)
        Me.cboFreeUnit4.Name = "cboFreeUnit4"
        Me.cboFreeUnit4.Size = New System.Drawing.Size(100, 21)
        Me.cboFreeUnit4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtFreeGLAccount4
        '
        Me.txtFreeGLAccount4.Location = New System.Drawing.Point(308, 118)
        Me.txtFreeGLAccount4.Name = "txtFreeGLAccount4"
        Me.txtFreeGLAccount4.Size = New System.Drawing.Size(100, 21)
        Me.txtFreeGLAccount4.Text = ""
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 14)
        Me.Label25.Text = "Item Code"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(140, 20)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 14)
        Me.Label29.Text = "Quantity"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(204, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 14)
        Me.Label5.Text = "Unit"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(308, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(90, 14)
        Me.Label19.Text = "GL Account"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(8, 416)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 32)
        Me.btnSave.Text = "Save"
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(102, 416)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.Text = "Close"
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.gbDiscount.Controls.Add(Me.txtDiscBaht)
        Me.gbDiscount.Controls.Add(Me.Label9)
        Me.gbFree.Controls.Add(Me.gbFreeItem)
        Me.gbFree.Controls.Add(Me.gbFreeGroup)
        Me.gbFree.Controls.Add(Me.chbFreeGroup)
        Me.gbFreeGroup.Controls.Add(Me.txtFreeGroupGLAccount)
        Me.gbFreeGroup.Controls.Add(Me.txtFreeGroupQty)
        Me.gbFreeGroup.Controls.Add(Me.lblFreeGroupDesc)
        Me.gbFreeGroup.Controls.Add(Me.btnFreeGroupLookup)
        Me.gbFreeGroup.Controls.Add(Me.txtFreeGroupCode)
        Me.gbFreeItem.Controls.Add(Me.Label19)
        Me.gbFreeItem.Controls.Add(Me.Label5)
        Me.gbFreeItem.Controls.Add(Me.Label29)
        Me.gbFreeItem.Controls.Add(Me.Label25)
        Me.gbFreeItem.Controls.Add(Me.txtFreeGLAccount4)
        Me.gbFreeItem.Controls.Add(Me.cboFreeUnit4)
        Me.gbFreeItem.Controls.Add(Me.txtFreeQty4)
        Me.gbFreeItem.Controls.Add(Me.btnLookupFreeCode4)
        Me.gbFreeItem.Controls.Add(Me.txtFreeCode4)
        Me.gbFreeItem.Controls.Add(Me.txtFreeGLAccount3)
        Me.gbFreeItem.Controls.Add(Me.cboFreeUnit3)
        Me.gbFreeItem.Controls.Add(Me.txtFreeQty3)
        Me.gbFreeItem.Controls.Add(Me.btnLookupFreeCode3)
        Me.gbFreeItem.Controls.Add(Me.txtFreeCode3)
        Me.gbFreeItem.Controls.Add(Me.txtFreeGLAccount2)
        Me.gbFreeItem.Controls.Add(Me.cboFreeUnit2)
        Me.gbFreeItem.Controls.Add(Me.txtFreeQty2)
        Me.gbFreeItem.Controls.Add(Me.btnLookupFreeCode2)
        Me.gbFreeItem.Controls.Add(Me.txtFreeCode2)
        Me.gbFreeItem.Controls.Add(Me.txtFreeGLAccount1)
        Me.gbFreeItem.Controls.Add(Me.cboFreeUnit1)
        Me.gbFreeItem.Controls.Add(Me.txtFreeQty1)
        Me.gbFreeItem.Controls.Add(Me.btnLookupFreeCode1)
        Me.gbFreeItem.Controls.Add(Me.txtFreeCode1)
        '
        'frmComboSet_Step
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 456)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.gbFree)
        Me.Controls.Add(Me.rdoFreeProduct)
        Me.Controls.Add(Me.gbDiscount)
        Me.Controls.Add(Me.rdoDiscount)
        Me.Controls.Add(Me.lblCSetDesc)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblCSetNo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.XpCaption1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComboSet_Step"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Combo Set Step"
        Me.gbDiscount.ResumeLayout(False)
        Me.gbDiscount.PerformLayout()
        Me.gbFree.ResumeLayout(False)
        Me.gbFree.PerformLayout()
        Me.gbFreeGroup.ResumeLayout(False)
        Me.gbFreeGroup.PerformLayout()
        Me.gbFreeItem.ResumeLayout(False)
        Me.gbFreeItem.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCSetNo As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblCSetDesc As System.Windows.Forms.Label
    Friend WithEvents rdoDiscount As System.Windows.Forms.RadioButton
    Friend WithEvents gbDiscount As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDiscBaht As System.Windows.Forms.TextBox
    Friend WithEvents rdoFreeProduct As System.Windows.Forms.RadioButton
    Friend WithEvents gbFree As System.Windows.Forms.GroupBox
    Friend WithEvents chbFreeGroup As System.Windows.Forms.CheckBox
    Friend WithEvents gbFreeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents txtFreeGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents btnFreeGroupLookup As System.Windows.Forms.Button
    Friend WithEvents lblFreeGroupDesc As System.Windows.Forms.Label
    Friend WithEvents txtFreeGroupQty As System.Windows.Forms.TextBox
    Friend WithEvents txtFreeGroupGLAccount As System.Windows.Forms.TextBox
    Friend WithEvents gbFreeItem As System.Windows.Forms.GroupBox
    Friend WithEvents txtFreeCode1 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupFreeCode1 As System.Windows.Forms.Button
    Friend WithEvents txtFreeQty1 As System.Windows.Forms.TextBox
    Friend WithEvents cboFreeUnit1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtFreeGLAccount1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFreeCode2 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupFreeCode2 As System.Windows.Forms.Button
    Friend WithEvents txtFreeQty2 As System.Windows.Forms.TextBox
    Friend WithEvents cboFreeUnit2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtFreeGLAccount2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFreeCode3 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupFreeCode3 As System.Windows.Forms.Button
    Friend WithEvents txtFreeQty3 As System.Windows.Forms.TextBox
    Friend WithEvents cboFreeUnit3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtFreeGLAccount3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFreeCode4 As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupFreeCode4 As System.Windows.Forms.Button
    Friend WithEvents txtFreeQty4 As System.Windows.Forms.TextBox
    Friend WithEvents cboFreeUnit4 As System.Windows.Forms.ComboBox
    Friend WithEvents txtFreeGLAccount4 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
