<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainOutstanding
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbGroupName As System.Windows.Forms.Label
    Friend WithEvents btnLookupTripGroup As System.Windows.Forms.Button
    Friend WithEvents txtGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents OutstdGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtCustNo As System.Windows.Forms.TextBox
    Friend WithEvents lbCustName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtInvNo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPaytotal As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupCustomer As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents chkComplete As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents C1InvDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents GroupBoxDate As System.Windows.Forms.GroupBox
    Friend WithEvents DTPToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTPFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RadioComplete As System.Windows.Forms.RadioButton
    Friend WithEvents RadioNotComplete As System.Windows.Forms.RadioButton
    Friend WithEvents xpcFormName As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents txtPay As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RadioAll As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaintainOutstanding))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioAll = New System.Windows.Forms.RadioButton()
        Me.RadioNotComplete = New System.Windows.Forms.RadioButton()
        Me.RadioComplete = New System.Windows.Forms.RadioButton()
        Me.GroupBoxDate = New System.Windows.Forms.GroupBox()
        Me.DTPToDate = New System.Windows.Forms.DateTimePicker()
        Me.DTPFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbGroupName = New System.Windows.Forms.Label()
        Me.btnLookupTripGroup = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtGroupCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.OutstdGrid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtPay = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.C1InvDate = New C1.Win.C1Input.C1DateEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkComplete = New System.Windows.Forms.CheckBox()
        Me.txtPaytotal = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.btnLookupCustomer = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.lbCustName = New System.Windows.Forms.Label()
        Me.txtCustNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.xpcFormName = New SteepValley.Windows.Forms.XPCaption()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxDate.SuspendLayout()
        CType(Me.OutstdGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.C1InvDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.RadioAll)
        Me.GroupBox1.Controls.Add(Me.RadioNotComplete)
        Me.GroupBox1.Controls.Add(Me.RadioComplete)
        Me.GroupBox1.Controls.Add(Me.GroupBoxDate)
        Me.GroupBox1.Controls.Add(Me.lbGroupName)
        Me.GroupBox1.Controls.Add(Me.btnLookupTripGroup)
        Me.GroupBox1.Controls.Add(Me.txtGroupCode)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(840, 112)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Customer Information"
        '
        'RadioAll
        '
        Me.RadioAll.Checked = True
        Me.RadioAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioAll.Location = New System.Drawing.Point(688, 24)
        Me.RadioAll.Name = "RadioAll"
        Me.RadioAll.Size = New System.Drawing.Size(104, 24)
        Me.RadioAll.TabIndex = 11
        Me.RadioAll.TabStop = True
        Me.RadioAll.Text = "ALL"
        '
        'RadioNotComplete
        '
        Me.RadioNotComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioNotComplete.Location = New System.Drawing.Point(688, 72)
        Me.RadioNotComplete.Name = "RadioNotComplete"
        Me.RadioNotComplete.Size = New System.Drawing.Size(104, 24)
        Me.RadioNotComplete.TabIndex = 13
        Me.RadioNotComplete.Text = "Not Complete"
        '
        'RadioComplete
        '
        Me.RadioComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioComplete.Location = New System.Drawing.Point(688, 48)
        Me.RadioComplete.Name = "RadioComplete"
        Me.RadioComplete.Size = New System.Drawing.Size(104, 24)
        Me.RadioComplete.TabIndex = 12
        Me.RadioComplete.Text = "Complete"
        '
        'GroupBoxDate
        '
        Me.GroupBoxDate.Controls.Add(Me.DTPToDate)
        Me.GroupBoxDate.Controls.Add(Me.DTPFromDate)
        Me.GroupBoxDate.Controls.Add(Me.Label7)
        Me.GroupBoxDate.Controls.Add(Me.Label8)
        Me.GroupBoxDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBoxDate.Location = New System.Drawing.Point(432, 14)
        Me.GroupBoxDate.Name = "GroupBoxDate"
        Me.GroupBoxDate.Size = New System.Drawing.Size(224, 82)
        Me.GroupBoxDate.TabIndex = 10
        Me.GroupBoxDate.TabStop = False
        Me.GroupBoxDate.Text = "Date"
        '
        'DTPToDate
        '
        Me.DTPToDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPToDate.Location = New System.Drawing.Point(56, 46)
        Me.DTPToDate.Name = "DTPToDate"
        Me.DTPToDate.Size = New System.Drawing.Size(160, 21)
        Me.DTPToDate.TabIndex = 4
        '
        'DTPFromDate
        '
        Me.DTPFromDate.CustomFormat = "dd MMMM yyyy"
        Me.DTPFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFromDate.Location = New System.Drawing.Point(56, 19)
        Me.DTPFromDate.Name = "DTPFromDate"
        Me.DTPFromDate.Size = New System.Drawing.Size(160, 21)
        Me.DTPFromDate.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "To :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "From :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbGroupName
        '
        Me.lbGroupName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbGroupName.Location = New System.Drawing.Point(180, 37)
        Me.lbGroupName.Name = "lbGroupName"
        Me.lbGroupName.Size = New System.Drawing.Size(246, 20)
        Me.lbGroupName.TabIndex = 3
        Me.lbGroupName.Text = "lbGroupName"
        Me.lbGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLookupTripGroup
        '
        Me.btnLookupTripGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupTripGroup.ImageIndex = 0
        Me.btnLookupTripGroup.ImageList = Me.ImageList1
        Me.btnLookupTripGroup.Location = New System.Drawing.Point(152, 35)
        Me.btnLookupTripGroup.Name = "btnLookupTripGroup"
        Me.btnLookupTripGroup.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupTripGroup.TabIndex = 2
        Me.btnLookupTripGroup.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'txtGroupCode
        '
        Me.txtGroupCode.BackColor = System.Drawing.Color.Pink
        Me.txtGroupCode.Location = New System.Drawing.Point(90, 37)
        Me.txtGroupCode.MaxLength = 5
        Me.txtGroupCode.Name = "txtGroupCode"
        Me.txtGroupCode.Size = New System.Drawing.Size(56, 21)
        Me.txtGroupCode.TabIndex = 1
        Me.txtGroupCode.Text = "txtGroupCode"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Trip Group :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OutstdGrid
        '
        Me.OutstdGrid.AllowEditing = False
        Me.OutstdGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutstdGrid.BackColor = System.Drawing.SystemColors.Window
        Me.OutstdGrid.ColumnInfo = resources.GetString("OutstdGrid.ColumnInfo")
        Me.OutstdGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.OutstdGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OutstdGrid.Location = New System.Drawing.Point(8, 313)
        Me.OutstdGrid.Name = "OutstdGrid"
        Me.OutstdGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.OutstdGrid.Size = New System.Drawing.Size(840, 191)
        Me.OutstdGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("OutstdGrid.Styles"))
        Me.OutstdGrid.TabIndex = 6
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtPay)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.C1InvDate)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.chkComplete)
        Me.GroupBox2.Controls.Add(Me.txtPaytotal)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtBalance)
        Me.GroupBox2.Controls.Add(Me.btnLookupCustomer)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtInvNo)
        Me.GroupBox2.Controls.Add(Me.lbCustName)
        Me.GroupBox2.Controls.Add(Me.txtCustNo)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 155)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(550, 152)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Outstanding Information "
        '
        'txtPay
        '
        Me.txtPay.Location = New System.Drawing.Point(110, 110)
        Me.txtPay.MaxLength = 15
        Me.txtPay.Name = "txtPay"
        Me.txtPay.Size = New System.Drawing.Size(100, 21)
        Me.txtPay.TabIndex = 16
        Me.txtPay.Text = "txtPay"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(22, 111)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Payment :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'C1InvDate
        '
        Me.C1InvDate.BackColor = System.Drawing.Color.Pink
        '
        '
        '
        Me.C1InvDate.Calendar.Name = ""
        Me.C1InvDate.CustomFormat = "dd/mm/yyyy"
        Me.C1InvDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1InvDate.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.C1InvDate.Location = New System.Drawing.Point(310, 43)
        Me.C1InvDate.Name = "C1InvDate"
        Me.C1InvDate.Size = New System.Drawing.Size(136, 20)
        Me.C1InvDate.TabIndex = 7
        Me.C1InvDate.Tag = Nothing
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(216, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Invoice Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkComplete
        '
        Me.chkComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkComplete.Location = New System.Drawing.Point(244, 85)
        Me.chkComplete.Name = "chkComplete"
        Me.chkComplete.Size = New System.Drawing.Size(104, 24)
        Me.chkComplete.TabIndex = 12
        Me.chkComplete.Text = "Complete"
        '
        'txtPaytotal
        '
        Me.txtPaytotal.BackColor = System.Drawing.Color.Pink
        Me.txtPaytotal.Location = New System.Drawing.Point(110, 86)
        Me.txtPaytotal.MaxLength = 15
        Me.txtPaytotal.Name = "txtPaytotal"
        Me.txtPaytotal.Size = New System.Drawing.Size(100, 21)
        Me.txtPaytotal.TabIndex = 11
        Me.txtPaytotal.Text = "txtPaytotal"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Paid Amount :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBalance
        '
        Me.txtBalance.BackColor = System.Drawing.Color.Pink
        Me.txtBalance.Location = New System.Drawing.Point(110, 64)
        Me.txtBalance.MaxLength = 15
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(100, 21)
        Me.txtBalance.TabIndex = 9
        Me.txtBalance.Text = "txtBalance"
        '
        'btnLookupCustomer
        '
        Me.btnLookupCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLookupCustomer.ImageIndex = 0
        Me.btnLookupCustomer.ImageList = Me.ImageList1
        Me.btnLookupCustomer.Location = New System.Drawing.Point(216, 19)
        Me.btnLookupCustomer.Name = "btnLookupCustomer"
        Me.btnLookupCustomer.Size = New System.Drawing.Size(22, 22)
        Me.btnLookupCustomer.TabIndex = 2
        Me.btnLookupCustomer.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(22, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Amount :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Invoice No. :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInvNo
        '
        Me.txtInvNo.BackColor = System.Drawing.Color.Pink
        Me.txtInvNo.Location = New System.Drawing.Point(110, 42)
        Me.txtInvNo.MaxLength = 15
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(100, 21)
        Me.txtInvNo.TabIndex = 5
        Me.txtInvNo.Text = "txtInvNo"
        '
        'lbCustName
        '
        Me.lbCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbCustName.Location = New System.Drawing.Point(244, 19)
        Me.lbCustName.Name = "lbCustName"
        Me.lbCustName.Size = New System.Drawing.Size(272, 20)
        Me.lbCustName.TabIndex = 3
        Me.lbCustName.Text = "lbCustName"
        Me.lbCustName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCustNo
        '
        Me.txtCustNo.BackColor = System.Drawing.Color.Pink
        Me.txtCustNo.Location = New System.Drawing.Point(110, 20)
        Me.txtCustNo.MaxLength = 15
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.Size = New System.Drawing.Size(100, 21)
        Me.txtCustNo.TabIndex = 1
        Me.txtCustNo.Text = "txtCustNo"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(19, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Customer :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Location = New System.Drawing.Point(575, 163)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(74, 32)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "Create New"
        '
        'btnEdit
        '
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(575, 203)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(74, 32)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "Edit"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(575, 243)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(74, 32)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(655, 163)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(96, 112)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        '
        'xpcFormName
        '
        Me.xpcFormName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xpcFormName.Dock = System.Windows.Forms.DockStyle.Top
        Me.xpcFormName.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xpcFormName.Location = New System.Drawing.Point(0, 0)
        Me.xpcFormName.Name = "xpcFormName"
        Me.xpcFormName.Size = New System.Drawing.Size(856, 30)
        Me.xpcFormName.TabIndex = 7
        Me.xpcFormName.Text = "  Maintain Outstanding"
        '
        'frmMaintainOutstanding
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(856, 510)
        Me.Controls.Add(Me.xpcFormName)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.OutstdGrid)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaintainOutstanding"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maintain Outstanding"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxDate.ResumeLayout(False)
        CType(Me.OutstdGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.C1InvDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
