<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntryCustomerAddressOneTime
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtTaxBranchID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTaxID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtTumbol = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtPostcode = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtAddress2 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.cboProvince = New System.Windows.Forms.ComboBox()
        Me.cboAmphur = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSalesNo = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbSalesName = New System.Windows.Forms.Label()
        Me.lbDocNo = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCustName = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtTaxBranchID)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtTaxID)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtPhone)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.txtTumbol)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.txtPostcode)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.txtAddress2)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.txtAddress1)
        Me.GroupBox1.Controls.Add(Me.cboProvince)
        Me.GroupBox1.Controls.Add(Me.cboAmphur)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 84)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(636, 243)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'txtTaxBranchID
        '
        Me.txtTaxBranchID.Location = New System.Drawing.Point(124, 208)
        Me.txtTaxBranchID.MaxLength = 5
        Me.txtTaxBranchID.Name = "txtTaxBranchID"
        Me.txtTaxBranchID.Size = New System.Drawing.Size(39, 21)
        Me.txtTaxBranchID.TabIndex = 51
        Me.txtTaxBranchID.Text = "txtTaxBranchID"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 211)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 20)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "(Tax) Branch ID :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTaxID
        '
        Me.txtTaxID.Location = New System.Drawing.Point(124, 181)
        Me.txtTaxID.MaxLength = 13
        Me.txtTaxID.Name = "txtTaxID"
        Me.txtTaxID.Size = New System.Drawing.Size(144, 21)
        Me.txtTaxID.TabIndex = 49
        Me.txtTaxID.Text = "txtTaxID"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 20)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Tax ID :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(124, 154)
        Me.txtPhone.MaxLength = 20
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(144, 21)
        Me.txtPhone.TabIndex = 8
        Me.txtPhone.Text = "txtPhone"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(4, 157)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(115, 20)
        Me.Label46.TabIndex = 44
        Me.Label46.Text = "Phone :"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTumbol
        '
        Me.txtTumbol.BackColor = System.Drawing.Color.Pink
        Me.txtTumbol.Location = New System.Drawing.Point(124, 70)
        Me.txtTumbol.MaxLength = 30
        Me.txtTumbol.Name = "txtTumbol"
        Me.txtTumbol.Size = New System.Drawing.Size(200, 21)
        Me.txtTumbol.TabIndex = 4
        Me.txtTumbol.Text = "txtTumbol"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(4, 73)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(115, 20)
        Me.Label35.TabIndex = 42
        Me.Label35.Text = "Tumbol :"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPostcode
        '
        Me.txtPostcode.BackColor = System.Drawing.Color.Pink
        Me.txtPostcode.Location = New System.Drawing.Point(124, 123)
        Me.txtPostcode.MaxLength = 5
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(69, 21)
        Me.txtPostcode.TabIndex = 7
        Me.txtPostcode.Text = "txtPostcode"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(4, 126)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(115, 20)
        Me.Label41.TabIndex = 36
        Me.Label41.Text = "Post Code :"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAddress2
        '
        Me.txtAddress2.Location = New System.Drawing.Point(124, 44)
        Me.txtAddress2.MaxLength = 120
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.Size = New System.Drawing.Size(500, 21)
        Me.txtAddress2.TabIndex = 3
        Me.txtAddress2.Text = "txtAddress2"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(4, 21)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(115, 20)
        Me.Label43.TabIndex = 32
        Me.Label43.Text = "Address :"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAddress1
        '
        Me.txtAddress1.BackColor = System.Drawing.Color.Pink
        Me.txtAddress1.Location = New System.Drawing.Point(124, 18)
        Me.txtAddress1.MaxLength = 120
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(500, 21)
        Me.txtAddress1.TabIndex = 2
        Me.txtAddress1.Text = "txtAddress1"
        '
        'cboProvince
        '
        Me.cboProvince.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvince.Location = New System.Drawing.Point(124, 96)
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(200, 21)
        Me.cboProvince.TabIndex = 6
        '
        'cboAmphur
        '
        Me.cboAmphur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAmphur.Location = New System.Drawing.Point(385, 96)
        Me.cboAmphur.Name = "cboAmphur"
        Me.cboAmphur.Size = New System.Drawing.Size(200, 21)
        Me.cboAmphur.TabIndex = 5
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(4, 99)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(115, 20)
        Me.Label44.TabIndex = 38
        Me.Label44.Text = "Province :"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(306, 99)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(73, 13)
        Me.Label45.TabIndex = 40
        Me.Label45.Text = "Amphur :"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Salesman :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSalesNo
        '
        Me.lblSalesNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesNo.Location = New System.Drawing.Point(113, 12)
        Me.lblSalesNo.Name = "lblSalesNo"
        Me.lblSalesNo.Size = New System.Drawing.Size(100, 20)
        Me.lblSalesNo.TabIndex = 0
        Me.lblSalesNo.Text = "lblCustNo"
        Me.lblSalesNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(200, 343)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "F2 : Lookup"
        Me.Label13.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(106, 333)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 4
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnSave.Location = New System.Drawing.Point(12, 333)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 32)
        Me.btnSave.TabIndex = 3
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(14, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 20)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Customer :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbSalesName
        '
        Me.lbSalesName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbSalesName.Location = New System.Drawing.Point(219, 12)
        Me.lbSalesName.Name = "lbSalesName"
        Me.lbSalesName.Size = New System.Drawing.Size(302, 20)
        Me.lbSalesName.TabIndex = 11
        Me.lbSalesName.Text = "lbSalesName"
        Me.lbSalesName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDocNo
        '
        Me.lbDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDocNo.Location = New System.Drawing.Point(113, 36)
        Me.lbDocNo.Name = "lbDocNo"
        Me.lbDocNo.Size = New System.Drawing.Size(100, 20)
        Me.lbDocNo.TabIndex = 12
        Me.lbDocNo.Text = "lbDocNo"
        Me.lbDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(14, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 20)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Doc No. :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCustName
        '
        Me.txtCustName.BackColor = System.Drawing.Color.Pink
        Me.txtCustName.Location = New System.Drawing.Point(113, 61)
        Me.txtCustName.MaxLength = 80
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.Size = New System.Drawing.Size(408, 21)
        Me.txtCustName.TabIndex = 14
        Me.txtCustName.Text = "TextBox1"
        '
        'frmEntryCustomerAddressOneTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(661, 377)
        Me.Controls.Add(Me.txtCustName)
        Me.Controls.Add(Me.lbDocNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbSalesName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSalesNo)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntryCustomerAddressOneTime"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customer One Time Address"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtTumbol As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtPostcode As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents cboAmphur As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSalesNo As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Protected WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbSalesName As System.Windows.Forms.Label
    Friend WithEvents lbDocNo As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxBranchID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTaxID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
