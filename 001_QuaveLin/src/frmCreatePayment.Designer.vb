<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreatePayment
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
        Me.gbxDocument = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDocNo = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtDocDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDocStatus = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSalesNo = New System.Windows.Forms.TextBox
        Me.btnLookupSales = New System.Windows.Forms.Button
        Me.lblSalesDesc = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCustNo = New System.Windows.Forms.TextBox
        Me.btnLookupCustomer = New System.Windows.Forms.Button
        Me.lblCustName = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.btnLookupOutstanding = New System.Windows.Forms.Button
        Me.DetailGrid = New System.Windows.Forms.DataGridView
        Me.ColInvNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColInvDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColBalance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColPayAmt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gbxPayment = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboPayType = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCheqNo = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtCheqDate = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtBankCode = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblTotalInvoice = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblTotalPayment = New System.Windows.Forms.Label
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.gbxDocument.SuspendLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPayment.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaption1
        '
        Me.XpCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaption1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaption1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaption1.Name = "XpCaption1"
        Me.XpCaption1.Size = New System.Drawing.Size(894, 30)
        Me.XpCaption1.TabIndex = 0
        Me.XpCaption1.Text = "Maintain Collection"
        '
        'gbxDocument
        '
        Me.gbxDocument.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxDocument.Controls.Add(Me.Label1)
        Me.gbxDocument.Controls.Add(Me.lblDocNo)
        Me.gbxDocument.Controls.Add(Me.Label2)
        Me.gbxDocument.Controls.Add(Me.dtDocDate)
        Me.gbxDocument.Controls.Add(Me.Label3)
        Me.gbxDocument.Controls.Add(Me.lblDocStatus)
        Me.gbxDocument.Controls.Add(Me.Label4)
        Me.gbxDocument.Controls.Add(Me.txtSalesNo)
        Me.gbxDocument.Controls.Add(Me.btnLookupSales)
        Me.gbxDocument.Controls.Add(Me.lblSalesDesc)
        Me.gbxDocument.Controls.Add(Me.Label5)
        Me.gbxDocument.Controls.Add(Me.txtCustNo)
        Me.gbxDocument.Controls.Add(Me.btnLookupCustomer)
        Me.gbxDocument.Controls.Add(Me.lblCustName)
        Me.gbxDocument.Controls.Add(Me.Label6)
        Me.gbxDocument.Controls.Add(Me.txtNote)
        Me.gbxDocument.Controls.Add(Me.btnLookupOutstanding)
        Me.gbxDocument.Location = New System.Drawing.Point(12, 36)
        Me.gbxDocument.Name = "gbxDocument"
        Me.gbxDocument.Size = New System.Drawing.Size(870, 110)
        Me.gbxDocument.TabIndex = 1
        Me.gbxDocument.TabStop = False
        Me.gbxDocument.Text = "Document"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 18)
        Me.Label1.Text = "Document No."
        '
        'lblDocNo
        '
        Me.lblDocNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocNo.Location = New System.Drawing.Point(105, 20)
        Me.lblDocNo.Name = "lblDocNo"
        Me.lblDocNo.Size = New System.Drawing.Size(140, 21)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(260, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 18)
        Me.Label2.Text = "Date"
        '
        'dtDocDate
        '
        Me.dtDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtDocDate.Location = New System.Drawing.Point(315, 20)
        Me.dtDocDate.Name = "dtDocDate"
        Me.dtDocDate.Size = New System.Drawing.Size(110, 21)
        Me.dtDocDate.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(440, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 18)
        Me.Label3.Text = "Status"
        '
        'lblDocStatus
        '
        Me.lblDocStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocStatus.Location = New System.Drawing.Point(495, 20)
        Me.lblDocStatus.Name = "lblDocStatus"
        Me.lblDocStatus.Size = New System.Drawing.Size(140, 21)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 18)
        Me.Label4.Text = "Salesman"
        '
        'txtSalesNo
        '
        Me.txtSalesNo.Location = New System.Drawing.Point(105, 48)
        Me.txtSalesNo.MaxLength = 20
        Me.txtSalesNo.Name = "txtSalesNo"
        Me.txtSalesNo.Size = New System.Drawing.Size(110, 21)
        Me.txtSalesNo.TabIndex = 3
        '
        'btnLookupSales
        '
        Me.btnLookupSales.Location = New System.Drawing.Point(218, 47)
        Me.btnLookupSales.Name = "btnLookupSales"
        Me.btnLookupSales.Size = New System.Drawing.Size(27, 23)
        Me.btnLookupSales.TabIndex = 4
        Me.btnLookupSales.Text = "..."
        '
        'lblSalesDesc
        '
        Me.lblSalesDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSalesDesc.Location = New System.Drawing.Point(250, 48)
        Me.lblSalesDesc.Name = "lblSalesDesc"
        Me.lblSalesDesc.Size = New System.Drawing.Size(175, 21)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(440, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 18)
        Me.Label5.Text = "Customer"
        '
        'txtCustNo
        '
        Me.txtCustNo.Location = New System.Drawing.Point(505, 48)
        Me.txtCustNo.MaxLength = 20
        Me.txtCustNo.Name = "txtCustNo"
        Me.txtCustNo.Size = New System.Drawing.Size(110, 21)
        Me.txtCustNo.TabIndex = 5
        '
        'btnLookupCustomer
        '
        Me.btnLookupCustomer.Location = New System.Drawing.Point(618, 47)
        Me.btnLookupCustomer.Name = "btnLookupCustomer"
        Me.btnLookupCustomer.Size = New System.Drawing.Size(27, 23)
        Me.btnLookupCustomer.TabIndex = 6
        Me.btnLookupCustomer.Text = "..."
        '
        'lblCustName
        '
        Me.lblCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCustName.Location = New System.Drawing.Point(650, 48)
        Me.lblCustName.Name = "lblCustName"
        Me.lblCustName.Size = New System.Drawing.Size(210, 21)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 18)
        Me.Label6.Text = "Note"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(105, 76)
        Me.txtNote.MaxLength = 200
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(510, 21)
        Me.txtNote.TabIndex = 7
        '
        'btnLookupOutstanding
        '
        Me.btnLookupOutstanding.Location = New System.Drawing.Point(650, 75)
        Me.btnLookupOutstanding.Name = "btnLookupOutstanding"
        Me.btnLookupOutstanding.Size = New System.Drawing.Size(210, 23)
        Me.btnLookupOutstanding.TabIndex = 8
        Me.btnLookupOutstanding.Text = "Outstanding Invoice"
        '
        'DetailGrid
        '
        Me.DetailGrid.AllowUserToAddRows = False
        Me.DetailGrid.AllowUserToDeleteRows = True
        Me.DetailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DetailGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColInvNo, Me.ColInvDate, Me.ColBalance, Me.ColPayAmt})
        Me.DetailGrid.Location = New System.Drawing.Point(12, 152)
        Me.DetailGrid.Name = "DetailGrid"
        Me.DetailGrid.RowHeadersWidth = 24
        Me.DetailGrid.Size = New System.Drawing.Size(870, 200)
        Me.DetailGrid.TabIndex = 9
        '
        'ColInvNo
        '
        Me.ColInvNo.HeaderText = "Invoice No."
        Me.ColInvNo.Name = "ColInvNo"
        Me.ColInvNo.ReadOnly = True
        Me.ColInvNo.Width = 160
        '
        'ColInvDate
        '
        Me.ColInvDate.HeaderText = "Invoice Date"
        Me.ColInvDate.Name = "ColInvDate"
        Me.ColInvDate.ReadOnly = True
        Me.ColInvDate.Width = 120
        '
        'ColBalance
        '
        Me.ColBalance.HeaderText = "Outstanding"
        Me.ColBalance.Name = "ColBalance"
        Me.ColBalance.ReadOnly = True
        Me.ColBalance.Width = 130
        '
        'ColPayAmt
        '
        Me.ColPayAmt.HeaderText = "Payment"
        Me.ColPayAmt.Name = "ColPayAmt"
        Me.ColPayAmt.Width = 130
        '
        'gbxPayment
        '
        Me.gbxPayment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxPayment.Controls.Add(Me.Label7)
        Me.gbxPayment.Controls.Add(Me.cboPayType)
        Me.gbxPayment.Controls.Add(Me.Label8)
        Me.gbxPayment.Controls.Add(Me.txtCheqNo)
        Me.gbxPayment.Controls.Add(Me.Label9)
        Me.gbxPayment.Controls.Add(Me.dtCheqDate)
        Me.gbxPayment.Controls.Add(Me.Label10)
        Me.gbxPayment.Controls.Add(Me.txtBankCode)
        Me.gbxPayment.Controls.Add(Me.Label11)
        Me.gbxPayment.Controls.Add(Me.lblTotalInvoice)
        Me.gbxPayment.Controls.Add(Me.Label12)
        Me.gbxPayment.Controls.Add(Me.lblTotalPayment)
        Me.gbxPayment.Controls.Add(Me.btnNew)
        Me.gbxPayment.Controls.Add(Me.btnSave)
        Me.gbxPayment.Location = New System.Drawing.Point(12, 358)
        Me.gbxPayment.Name = "gbxPayment"
        Me.gbxPayment.Size = New System.Drawing.Size(870, 80)
        Me.gbxPayment.TabIndex = 10
        Me.gbxPayment.TabStop = False
        Me.gbxPayment.Text = "Payment"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 18)
        Me.Label7.Text = "Pay Type"
        '
        'cboPayType
        '
        Me.cboPayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayType.Location = New System.Drawing.Point(105, 20)
        Me.cboPayType.Name = "cboPayType"
        Me.cboPayType.Size = New System.Drawing.Size(140, 21)
        Me.cboPayType.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(260, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 18)
        Me.Label8.Text = "Cheque No."
        '
        'txtCheqNo
        '
        Me.txtCheqNo.Location = New System.Drawing.Point(335, 20)
        Me.txtCheqNo.MaxLength = 20
        Me.txtCheqNo.Name = "txtCheqNo"
        Me.txtCheqNo.Size = New System.Drawing.Size(110, 21)
        Me.txtCheqNo.TabIndex = 12
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(455, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 18)
        Me.Label9.Text = "Cheque Date"
        '
        'dtCheqDate
        '
        Me.dtCheqDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtCheqDate.Location = New System.Drawing.Point(535, 20)
        Me.dtCheqDate.Name = "dtCheqDate"
        Me.dtCheqDate.Size = New System.Drawing.Size(110, 21)
        Me.dtCheqDate.TabIndex = 13
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(655, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 18)
        Me.Label10.Text = "Bank"
        '
        'txtBankCode
        '
        Me.txtBankCode.Location = New System.Drawing.Point(700, 20)
        Me.txtBankCode.MaxLength = 20
        Me.txtBankCode.Name = "txtBankCode"
        Me.txtBankCode.Size = New System.Drawing.Size(90, 21)
        Me.txtBankCode.TabIndex = 14
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(10, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 18)
        Me.Label11.Text = "Outstanding"
        '
        'lblTotalInvoice
        '
        Me.lblTotalInvoice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalInvoice.Location = New System.Drawing.Point(105, 48)
        Me.lblTotalInvoice.Name = "lblTotalInvoice"
        Me.lblTotalInvoice.Size = New System.Drawing.Size(140, 21)
        Me.lblTotalInvoice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(260, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 18)
        Me.Label12.Text = "Payment"
        '
        'lblTotalPayment
        '
        Me.lblTotalPayment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalPayment.Location = New System.Drawing.Point(335, 48)
        Me.lblTotalPayment.Name = "lblTotalPayment"
        Me.lblTotalPayment.Size = New System.Drawing.Size(110, 21)
        Me.lblTotalPayment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(700, 47)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 15
        Me.btnNew.Text = "New"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(785, 47)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        '
        'frmCreatePayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 450)
        Me.Controls.Add(Me.gbxPayment)
        Me.Controls.Add(Me.DetailGrid)
        Me.Controls.Add(Me.gbxDocument)
        Me.Controls.Add(Me.XpCaption1)
        Me.KeyPreview = True
        Me.Name = "frmCreatePayment"
        Me.Text = "37.Maintain Collection"
        Me.gbxDocument.ResumeLayout(False)
        Me.gbxDocument.PerformLayout()
        CType(Me.DetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPayment.ResumeLayout(False)
        Me.gbxPayment.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpCaption1 As SteepValley.Windows.Forms.XPCaption
    Friend WithEvents gbxDocument As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDocNo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDocStatus As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSalesNo As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupSales As System.Windows.Forms.Button
    Friend WithEvents lblSalesDesc As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCustNo As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupCustomer As System.Windows.Forms.Button
    Friend WithEvents lblCustName As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents btnLookupOutstanding As System.Windows.Forms.Button
    Friend WithEvents DetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ColInvNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColInvDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColBalance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColPayAmt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gbxPayment As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboPayType As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCheqNo As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtCheqDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBankCode As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTotalInvoice As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblTotalPayment As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
