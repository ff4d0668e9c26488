' A dialog that adds or edits a bank branch. Before showing it, the caller sets NewRow, BankCode
' and BranchCode. On load, the bank combo is bound to GetBankAll, and in edit mode the branch code
' is locked and the existing row is shown. Save validates the three inputs, then calls AddBranch
' or EditBranch, stores the saved codes back into the properties and sets the shared
' DataModule.gUpdateStatus. F10 acts as a shortcut for Save.
Imports QuaveLin.Bank.BankBranchType
Imports QuaveLin.DataModule
Public Class frmEntryBankBranch

    Dim BankObj As New Bank
    Private _newrow As Boolean
    ''' <summary>
    ''' In edit mode these select the record to load. After a successful save they are overwritten
    ''' with the saved values, so the caller can read back what was written.
    ''' </summary>
    Private _bankcode, _branchcode As String
    Dim dsBank As New DataSet

    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal Value As Boolean)
            _newrow = Value
        End Set
    End Property
    Public Property BankCode() As String
        Get
            Return _bankcode
        End Get
        Set(ByVal Value As String)
            _bankcode = Value
        End Set
    End Property
    Public Property BranchCode() As String
        Get
            Return _branchcode
        End Get
        Set(ByVal Value As String)
            _branchcode = Value
        End Set
    End Property
    ''' <summary>
    ''' Only the first returned row is used, and nothing happens when none is found. Setting
    ''' SelectedValue depends on cmbBank already being bound, so this must run after the binding in
    ''' Load.
    ''' </summary>
    Private Sub ShowData()
        Dim dsData As New DataSet
        dsData = BankObj.GetBranchByBankCodeByBranchCode(_bankcode, _branchcode)
        If dsData.Tables(0).Rows.Count > 0 Then
            Dim dr As DataRow
            dr = dsData.Tables(0).Rows(0)
            cmbBank.SelectedValue = dr("BankCode")
            txtBranchCode.Text = dr("BranchCode")
            txtBranchName.Text = dr("BranchName")
        End If
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim BankBranchObj As Bank.BankBranchType
        Dim strMsg As String
        If txtBranchCode.Text = "" Then
            strMsg = "Invalid data!"
            MessageBox.Show(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtBranchCode.Focus()
            Exit Sub
        ElseIf txtBranchName.Text = "" Then
            strMsg = "Invalid data!"
            MessageBox.Show(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtBranchName.Focus()
            Exit Sub
        ElseIf (cmbBank.SelectedIndex <= 0) Then
            strMsg = "Invalid data!"
            MessageBox.Show(LanguageRM.Get_Language(strMsg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cmbBank.Focus()
            Exit Sub
        End If
        Try
            BankBranchObj.BankCode = cmbBank.SelectedValue
            BankBranchObj.BranchCode = txtBranchCode.Text
            BankBranchObj.BranchName = txtBranchName.Text
            ' NewRow alone decides between insert and update. The branch code is locked in edit
            ' mode, so EditBranch receives the same BranchCode that was loaded.
            If _newrow Then
                BankObj.AddBranch(BankBranchObj)
            Else
                BankObj.EditBranch(BankBranchObj)
            End If
            _branchcode = txtBranchCode.Text
            _bankcode = cmbBank.SelectedValue
            ' gUpdateStatus is shared through DataModule. It is set to COMPLETE here and to FAIL
            ' in the Catch, so other code can read the outcome after the dialog closes.
            DataModule.gUpdateStatus = DataModule.UpdateRecord.COMPLETE
            strMsg = "Saved data successfully."
            MessageBox.Show(LanguageRM.Get_Language_ExactData(strMsg), "Infomation", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.IsModified = False
            ' When the form is shown with ShowDialog, setting DialogResult closes it and returns
            ' OK to the caller. On failure the form stays open.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            DataModule.gUpdateStatus = DataModule.UpdateRecord.FAIL
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmEntryBankBranch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataModule.ClearDataInForm(Me, "lb*")
        Call LanguageRM.Set_Language(Me)
        dsBank = BankObj.GetBankAll
        cmbBank.DataSource = dsBank.Tables("Bank")
        cmbBank.DisplayMember = "BankName"
        cmbBank.ValueMember = "BankCode"
        ' The branch code identifies the record being edited, so it is disabled before ShowData
        ' fills it.
        If Not _newrow Then
            txtBranchCode.Enabled = False
            ShowData()
        End If
    End Sub

    ''' <summary>
    ''' The form receives keys pressed while a child control has focus only when KeyPreview is on.
    ''' PerformClick runs the same validation and save as clicking the button.
    ''' </summary>
    Private Sub frmEntryBranch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then
            btnSave.PerformClick()
        End If
    End Sub
End Class
