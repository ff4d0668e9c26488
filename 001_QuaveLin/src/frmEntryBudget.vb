''' <summary>
''' Budget entry (251), opened by BudgetBO.Budget_Entry, frmSetupProm and frmFreeSPTarget with
''' NewRow and BudgetCode set. ShowDialog returns OK after a save.
''' </summary>
Public Class frmEntryBudget
    ''' <summary>
    ''' Loads the budget in Show_BudgetData and saves it in btnSave_Click.
    ''' </summary>
    Private PromObj As New Promotion
    ''' <summary>
    ''' Holds the record between loading and saving: Show_BudgetData creates it and passes it to
    ''' Get_Budget. btnSave_Click then overwrites its fields from the text boxes before handing it
    ''' to Save_Budget.
    ''' </summary>
    Private rBudget As Promotion.Budget
    ''' <summary>
    ''' Set by any key press other than Enter or Escape, and cleared only by a successful save.
    ''' FormClosing uses it to decide whether to ask about unsaved changes and whether to cancel the
    ''' close.
    ''' </summary>
    Private IsModified As Boolean

#Region "Properties"
    Dim _newrow As Boolean
    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    ''' <summary>
    ''' Key of the record to edit. After a successful save it holds the trimmed code typed in, so a
    ''' caller can read BudgetCode once ShowDialog returns OK.
    ''' </summary>
    Dim _budgetcode As String = ""
    Public Property BudgetCode() As String
        Get
            Return _budgetcode
        End Get
        Set(ByVal value As String)
            _budgetcode = value
        End Set
    End Property
#End Region

    Private Sub Show_BudgetData()
        Try
            rBudget = New Promotion.Budget
            ' Get_Budget receives the new record and the code; the form then shows whatever fields
            ' rBudget holds afterwards.
            PromObj.Get_Budget(rBudget, _budgetcode)

            With rBudget
                txtBudgetCode.Text = .BudgetCode
                txtBudgetDesc.Text = .BudgetDesc
                txtAccountCode.Text = .AccountCode
                txtSubAccountCode.Text = .SubAccountCode
                txtCostCenterCode.Text = .CostCenterCode
                ' Active is written as "1" or "0" on save, so only a value equal to 1 ticks the
                ' box; "0" or any other value leaves it clear.
                chbActive.Checked = (CV.Integer(.Active) = 1)
            End With
        Catch ex As Exception
            ' A load error is shown but not rethrown, so the form still opens with whatever fields
            ' were set before the error.
            MessageBox.Show(ex.Message, "Show_BudgetData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting DialogResult on a modal form closes it, which raises FormClosing and may still
        ' ask about saving.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub frmEntryBudget_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when the global switch is on and a key was typed; otherwise the
        ' form closes without asking.
        If Use_Exit_Message_Approved And IsModified Then
            Dim _reply As DialogResult = MessageAlert.Show_NoHeader(Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            If _reply = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf _reply = Windows.Forms.DialogResult.Yes Then
                ' PerformClick runs btnSave_Click before returning. A rejected or failed save
                ' leaves IsModified True, so the close is cancelled and the user stays on the
                ' form. Choosing No falls through and closes without saving.
                Me.btnSave.PerformClick()
                If IsModified Then e.Cancel = True
            End If
        End If
    End Sub
    Private Sub frmEntryBudget_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is swallowed and turned into Tab to move to the next control, and Escape closes
        ' like the Close button; every other key counts as an edit.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) = Keys.Escape Then
            e.Handled = False
            btnClose_Click(Me, EventArgs.Empty)
        Else
            IsModified = True
        End If
    End Sub
    Private Sub frmEntryBudget_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        DataModule.ClearDataInForm(Me, "lb*") : LanguageRM.Set_Language(Me)
        ' New budgets start active; in edit mode Show_BudgetData overwrites this with the stored
        ' flag.
        chbActive.Checked = True
        ' When editing, the code is the key and stays locked.
        If Not _newrow Then
            txtBudgetCode.Enabled = False
            Show_BudgetData()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Code and description are required. The first empty one gets the warning and the focus,
        ' and nothing is saved.
        If txtBudgetCode.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtBudgetCode.Focus()
            Exit Sub
        End If

        If txtBudgetDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtBudgetDesc.Focus()
            Exit Sub
        End If

        Try
            With rBudget
                ' A new budget is inserted, an existing one updated (Save_Budget picks on IsRecord).
                .IsRecord = Not _newrow
                .BudgetCode = txtBudgetCode.Text.Trim
                .BudgetDesc = txtBudgetDesc.Text.Trim
                .AccountCode = txtAccountCode.Text.Trim
                .SubAccountCode = txtSubAccountCode.Text.Trim
                .CostCenterCode = txtCostCenterCode.Text.Trim
                .Active = IIf(chbActive.Checked, "1", "0")
            End With

            If PromObj.Save_Budget(rBudget) Then
                ' Stores the saved code so the BudgetCode property reports it to the caller.
                _budgetcode = txtBudgetCode.Text.Trim

                MessageAlert.Show_NoHeader(Get_Language("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                ' Cleared before setting DialogResult so the FormClosing raised by the close does
                ' not prompt again.
                IsModified = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' A False result from Save_Budget shows no message here; the form stays open with
                ' the focus on the code.
                txtBudgetCode.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot save the budget." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBudgetCode.Focus()
        End Try
    End Sub
    Private Sub frmEntryBudget_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F10 calls the save handler directly, running the same checks as the Save button.
        If e.KeyCode = Keys.F10 Then btnSave_Click(Me, EventArgs.Empty)
    End Sub
End Class
