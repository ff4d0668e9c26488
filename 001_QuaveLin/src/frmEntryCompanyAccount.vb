''' <summary>
''' Adds and edits a company bank account (BankAccount) and its bank;
''' CompanyAccountBO.CompanyAccEntry opens it.
''' </summary>
Public Class frmEntryCompanyAccount

#Region " Member "
    ''' <summary>
    ''' Loads, checks, adds and edits company accounts.
    ''' </summary>
    Private ComAccObj As New CompanyAccount
    ''' <summary>
    ''' Used only to fill the bank drop-down on load.
    ''' </summary>
    Private BankObj As New Bank
    Private _newrow As Boolean
    ''' <summary>
    ''' Account number of the record to edit; replaced by the saved number after a successful save.
    ''' </summary>
    Private _accountno As String
#End Region

#Region " Property "
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Public Property AccountNo() As String
        Get
            Return _accountno
        End Get
        Set(ByVal Value As String)
            _accountno = Value
        End Set
    End Property
#End Region

#Region " Private Method "
    Private Sub ShowData()
        ' Looks up the account by its number; no data set or no row leaves the fields as cleared
        ' by Load.
        Dim ds As DataSet = ComAccObj.GetCompanyAccByAccNo(_accountno)
        If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0).Rows(0)
                txtAccountNo.Text = CV.String(.Item("AccountNo"))
                txtAccountName.Text = CV.String(.Item("AccountName"))
                ' Works only because Load binds the bank list, with BankCode as ValueMember,
                ' before calling ShowData.
                cmbBank.SelectedValue = CV.String(.Item("BankCode"))
            End With
        End If
    End Sub
#End Region

#Region " Form Event "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmEntryCompanyAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub frmEntryCompanyAccount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter is swallowed and turned into Tab, Escape clicks Close, and any other key marks the
        ' form modified.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            btnClose.PerformClick()
        Else
            Me.IsModified = True
        End If
    End Sub

    Private Sub frmEntryCompanyAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearDataInForm(Me, "lb*") : Set_Language(Me)

        Dim dsBank As DataSet = BankObj.GetBankAll()
        ' With no bank data the list stays empty, so SelectedIndex stays below 0 and the bank
        ' check on save stops every save.
        If dsBank IsNot Nothing Then
            cmbBank.DataSource = dsBank.Tables("Bank")
            cmbBank.DisplayMember = "BankName"
            cmbBank.ValueMember = "BankCode"
        End If

        If _newrow = False Then
            ' The account number is the key, so it cannot be edited; this is also why only new
            ' rows are checked for duplicates.
            txtAccountNo.Enabled = False
            ShowData()
        End If
        ' Cleared after loading so values put in by ShowData are not counted as edits.
        Me.IsModified = False
    End Sub
#End Region

#Region " Button Command Event "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rAccount As CompanyAccount.CompanyAccType, iResult As Short

        ' Number, name and bank are checked in that order; the first failing one gets the warning
        ' and the focus.
        If txtAccountNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtAccountNo.Focus()
            Exit Sub
        ElseIf txtAccountName.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtAccountName.Focus()
            Exit Sub
        ElseIf cmbBank.SelectedIndex < 0 Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cmbBank.Focus()
            Exit Sub
        End If

        ' IsExist is read as a count; any value above 0 means the number is already used.
        If _newrow AndAlso ComAccObj.IsExist(txtAccountNo.Text.Trim) > 0 Then
            MessageAlert.Show_NoHeader(Get_Language("Duplicate record."), "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            txtAccountNo.Focus()
            Exit Sub
        End If

        Try
            rAccount.AccountNo = txtAccountNo.Text.Trim
            rAccount.AccountName = txtAccountName.Text.Trim
            ' The BankCode of the selected row, since ValueMember is BankCode.
            rAccount.BankCode = CV.String(cmbBank.SelectedValue)

            If _newrow Then
                iResult = ComAccObj.AddCompanyAcc(rAccount)
            Else
                iResult = ComAccObj.EditCompanyAcc(rAccount)
            End If

            ' Only a result above 0 counts as saved. A result of 0 or less shows no message and
            ' keeps the form open on the number.
            If iResult > 0 Then
                _accountno = rAccount.AccountNo
                gUpdateStatus = UpdateRecord.COMPLETE
                MessageAlert.Show_NoHeader(Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.IsModified = False
                Me.DialogResult = DialogResult.OK
            Else
                txtAccountNo.Focus()
            End If
        Catch ex As Exception
            ' An exception marks the global status FAIL, shows the message and keeps the form
            ' open.
            gUpdateStatus = UpdateRecord.FAIL
            MessageAlert.Show_Error("Could not save company account!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
#End Region

End Class
