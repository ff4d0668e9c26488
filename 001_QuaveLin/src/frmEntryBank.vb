''' <summary>
''' Adds or edits one bank record through a Bank object. The caller sets NewRow and, for an edit,
''' BankCode before the form loads. Load then locks the code box and fills the fields through
''' ShowData. btnSave_Click is reached by the Save button or by F10; it validates the input, rejects
''' a duplicate code when adding, calls AddBank or EditBank, and records the outcome in
''' gUpdateStatus. On success BankCode holds the saved code and DialogResult is OK.
''' </summary>
Public Class frmEntryBank

    Private BankObj As New Bank
    ''' <summary>
    ''' True means the form creates a bank; False means it edits the bank named by BankCode. Only
    ''' Load and Save read it.
    ''' </summary>
    Private _newrow As Boolean
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Fetches the record for _bankcode and copies only the first returned row into the controls;
    ''' if no row comes back, the fields keep whatever Load left in them.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As New DataSet
        Dim dr As DataRow
        ds = BankObj.GetBankByBankCode(_bankcode)
        If ds.Tables(0).Rows.Count > 0 Then
            dr = ds.Tables(0).Rows(0)
            Me.txtBankCode.Text = dr("BankCode")
            Me.txtBankName.Text = dr("BankName")
            ' The CR column goes through CV.Bit, and the box is ticked only when the result is
            ' exactly 1.
            If CV.Bit(dr("CR")) = 1 Then
                Me.chbCR.Checked = True
            Else
                Me.chbCR.Checked = False
            End If
        End If
    End Sub

    Private _bankcode As String
    Public Property BankCode() As String
        Get
            Return _bankcode
        End Get
        Set(ByVal Value As String)
            _bankcode = Value
        End Set
    End Property

    Private Sub frmEntryBank_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter (13) moves focus to the next control as Tab would, Escape (27) is routed to the
        ' close handler, and any other key marks the form as modified.
        If Asc(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = 27 Then
            Me.btnClose_Click(Me, System.EventArgs.Empty)
        Else
            Me.IsModified = True
        End If
    End Sub

    Private Sub frmEntryBank_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This runs before ShowData, so the loaded values are written after it.
        ClearDataInForm(Me, "lb*")
        Call LanguageRM.Set_Language(Me)

        ' In edit mode the code is the record's key, so its box is disabled to keep EditBank aimed
        ' at the record that was loaded.
        If _newrow = False Then
            Me.txtBankCode.Enabled = False
            Call ShowData()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Checks stop at the first failure: an empty code, then an empty name, then, for a new row
        ' only, a code that Exist_Bank already reports. Each failure shows a message and returns
        ' without saving.
        If Me.txtBankCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Me.txtBankCode.Focus()
            Exit Sub
        ElseIf Me.txtBankName.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Me.txtBankName.Focus()
            Exit Sub
        ElseIf _newrow = True Then
            If BankObj.Exist_Bank(Me.txtBankCode.Text) = True Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Bank is already.") & vbCrLf & CSQ(Me.txtBankCode.Text), "ExistBank", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        Dim BankType As New Bank.BankType
        Try

            BankType.BankCode = Me.txtBankCode.Text
            BankType.BankName = Me.txtBankName.Text
            If chbCR.Checked = True Then
                ' The checkbox state is stored as 1 or 0 in CreditCard.
                BankType.CreditCard = 1
            Else
                BankType.CreditCard = 0
            End If
            If _newrow = True Then
                BankObj.AddBank(BankType)
            Else
                BankObj.EditBank(BankType)
            End If
            ' Written back so the caller can read the saved code through BankCode.
            _bankcode = txtBankCode.Text
            gUpdateStatus = UpdateRecord.COMPLETE
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1)
            Me.IsModified = False
            ' Setting DialogResult closes the form when it was opened with ShowDialog.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            gUpdateStatus = UpdateRecord.FAIL
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmEntryBank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F10 is a shortcut for Save and runs the same validation as the button.
        If e.KeyCode = Keys.F10 Then
            btnSave_Click(Me, System.EventArgs.Empty)
        End If
    End Sub

    Private Sub chbCR_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbCR.CheckedChanged
        Me.IsModified = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

    End Sub
End Class
