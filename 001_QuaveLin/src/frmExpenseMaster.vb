''' <summary>
''' Maintains expense master records, each keyed by a type ("R" or "P") and a code and carrying a
''' description, through one grid and two input boxes. Load fills the shared DataSet from Expense,
''' binds the grid to its default view filtered by the combo's type, and reads the group permission
''' record that every button handler checks again. Save and delete call Expense first and only then
''' change the in-memory table, so the grid follows the stored data. IsModified is raised by
''' keystrokes, cleared after load, new and save, and decides whether closing asks to save.
''' </summary>
Public Class frmExpenseMaster

    Private mNewset As Boolean
    Private mNewRow As Boolean
    Dim _GroupID As String
    Dim _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing
    Dim ExpenseObj As New Expense
    Dim ds As New DataSet
    Dim dv As DataView
    ''' <summary>
    ''' Set by the form's KeyPress for any key but Enter and Escape, and cleared by Load, btnNew and
    ''' a successful save; FormClosing reads it to decide whether to prompt.
    ''' </summary>
    Dim IsModified As Boolean
    Dim rExpenseMaster As Expense.ExpenseMasterType

    Public Property NewSet() As Boolean
        Get
            Return mNewset
        End Get
        Set(ByVal value As Boolean)
            mNewset = value
        End Set
    End Property

    Friend WriteOnly Property GroupID() As String
        Set(ByVal value As String)
            _GroupID = value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal value As String)
            _TaskID = value
        End Set
    End Property

    Private Sub ClearInput()
        txtExpenseCode.Text = ""
        txtExpenseDesc.Text = ""
    End Sub

    Private Sub frmExpenseMaster_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when the shared exit-message setting is on and there are unsaved
        ' keystrokes. Answering No closes without saving.
        If Use_Exit_Message_Approved = True And IsModified = True Then
            Dim rs As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If rs = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            ElseIf rs = Windows.Forms.DialogResult.Yes Then
                ' If save stops on a permission, validation or save failure, IsModified stays True
                ' and the close is cancelled; a successful save clears it and the form closes.
                btnSave.PerformClick()
                If IsModified = True Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub frmExpenseMaster_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter (13) moves focus to the next control instead of being typed. Escape is compared by
        ' its key code 27, so it leaves IsModified unchanged.
        If Asc(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
        ElseIf Asc(e.KeyChar) <> Keys.Escape Then
            IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex below raises SelectedIndexChanged before dv is assigned, which is why
    ''' that handler catches NullReferenceException.
    ''' </summary>
    Private Sub frmExpenseMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call LanguageRM.Set_Language(Me)
        'Set Default Value
        ComboExpenseType.SelectedIndex = 0

        'Get All Expense List data
        ds = ExpenseObj.GetExpenseMaster
        ' The grid binds to the view, not the table, so RowFilter changes and rows added to or
        ' removed from the table show in the grid without rebinding.
        dv = ds.Tables("ExpenseMaster").DefaultView
        ExpenseGrid.DataSource = dv

        'Filter
        If ComboExpenseType.SelectedIndex = 0 Then
            dv.RowFilter = "ExpenseType = 'R'"
        Else
            dv.RowFilter = "ExpenseType = 'P'"
        End If

        'โหลดค่า สิทธิตามกลุ่มผู้ใช้
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        With rGroupPermission
            If .Created = RecordPermission.Allow Then
                btnNew.Enabled = True
                btnSave.Enabled = True
            Else
                btnNew.Enabled = False
                btnSave.Enabled = False
            End If
            ' This runs after the Created check, so Save ends up enabled when either Created or
            ' Modified is 1, matching the save handler.
            If .Modified = RecordPermission.Allow OrElse .Created = RecordPermission.Allow Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
            If .Deleted = RecordPermission.Allow Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        End With

        'Save Log 
        With CurrentTask
            .MainMenu = "02"
            .TaskID = _TaskID
            .ScreenName = "Expense Master"
            .ChangeData = ""
        End With
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        'Set Property after load all
        IsModified = False
    End Sub

    ''' <summary>
    ''' Looks up the record for the given type and code into rExpenseMaster, overwrites only its
    ''' description and returns what Save_ExpenseMaster reports. Any exception is shown and turned
    ''' into False, so the caller never sees it.
    ''' </summary>
    Private Function Save_Expense(ByVal ExType As String, ByVal ExCode As String, ByVal ExDesc As String) As Boolean
        Save_Expense = False

        Try
            'Save Data 
            rExpenseMaster = Nothing
            ExpenseObj.Get_ExpenseMaster(rExpenseMaster, ExType, ExCode)

            'Set Field Value
            rExpenseMaster.ExpenseDesc = ExDesc

            'Call Save Method
            Save_Expense = (ExpenseObj.Save_ExpenseMaster(rExpenseMaster))
        Catch ex As Exception
            Save_Expense = False
            MessageBox.Show(ex.Message, "Save_Expense", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Only the Created permission allows a new entry, even though Save also accepts Modified.
        If rGroupPermission.Created <> RecordPermission.Allow Then
            Show_MSG_Permission()
            Exit Sub
        End If

        Call ClearInput()
        If ComboExpenseType.SelectedIndex = 0 Then
            ' The suggested code comes from Expense for the type currently selected, e.g. "R" when
            ' index 0 is selected.
            txtExpenseCode.Text = ExpenseObj.AutoRunExpenseCode("R")
        Else
            txtExpenseCode.Text = ExpenseObj.AutoRunExpenseCode("P")
        End If

        ' Clearing the inputs and filling the code do not count as edits.
        IsModified = False
        txtExpenseDesc.Focus()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With rGroupPermission
            ' Either Created or Modified is enough to save, matching how Load enables the button.
            If .Created <> RecordPermission.Allow AndAlso .Modified <> RecordPermission.Allow Then
                Show_MSG_Permission()
                Exit Sub
            End If
        End With

        ' Checks run in order (type, code, description); the first failure warns, focuses that
        ' control and stops.
        If ComboExpenseType.SelectedIndex = -1 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ComboExpenseType.Focus()
            Exit Sub
        End If
        If txtExpenseCode.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtExpenseCode.Focus()
            Exit Sub
        End If
        If txtExpenseDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtExpenseDesc.Focus()
            Exit Sub
        End If

        Try
            Dim ExpenseType As String
            If ComboExpenseType.SelectedIndex = 0 Then
                ExpenseType = "R"
            Else
                ExpenseType = "P"
            End If

            'Save Expense Master
            ' The in-memory table is updated only after the database save succeeds, so the grid
            ' does not show an edited or added row that Save_Expense did not store.
            If Not Save_Expense(ExpenseType, txtExpenseCode.Text.Trim, txtExpenseDesc.Text.Trim) Then Exit Sub
            ' The type and code together identify a row. A match means an existing record was
            ' edited (e.g. after a grid double-click); no match means a new record is added to the
            ' table.
            Dim row() As DataRow = ds.Tables("ExpenseMaster").Select("ExpenseType = " & CSQ(ExpenseType) _
                                                                    & " AND ExpenseCode = " & CSQ(txtExpenseCode.Text))
            Dim Row_i As DataRow
            If row.Length > 0 Then
                'Edit
                Row_i = row(0)
                Row_i("ExpenseType") = ExpenseType
                Row_i("ExpenseCode") = txtExpenseCode.Text
                Row_i("ExpenseDesc") = txtExpenseDesc.Text
            Else
                'Add
                Row_i = ds.Tables("ExpenseMaster").NewRow
                Row_i("ExpenseType") = ExpenseType
                Row_i("ExpenseCode") = txtExpenseCode.Text
                Row_i("ExpenseDesc") = txtExpenseDesc.Text
                ds.Tables("ExpenseMaster").Rows.Add(Row_i)
            End If

            ' Cleared before calling btnNew so closing afterwards does not prompt. btnNew then
            ' loads the next code; when btnNew is disabled, PerformClick raises no Click and the
            ' inputs keep their values.
            IsModified = False
            btnNew.PerformClick()
        Catch ex As Exception
            ' This catch covers the DataTable update; save failures are already reported inside
            ' Save_Expense.
            MessageBox.Show("Cannot save the expense master data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Delete is allowed only by the Deleted permission, checked again here as well as by the
        ' button's enabled state.
        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            Show_MSG_Permission()
            Exit Sub
        End If

        'เช็คว่าได้เลือกหรือยัง
        If ExpenseGrid.SelectedRows.Count = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please select at least one item."), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        'ถามยืนยัน
        Dim ExpenseType As String = ExpenseGrid.SelectedRows(0).Cells("colExpenseType").Value
        Dim ExpenseCode As String = ExpenseGrid.SelectedRows(0).Cells("colExpenseCode").Value
        Dim ExpenseDesc As String = ExpenseGrid.SelectedRows(0).Cells("colExpenseDesc").Value

        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to delete the data?") & vbCrLf _
                                      & CSQ(ExpenseDesc), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Try
                'Remove Grid Data
                Dim row() As DataRow = ds.Tables("ExpenseMaster").Select("ExpenseType = " & CSQ(ExpenseType) & " AND ExpenseCode = " & CSQ(ExpenseCode))
                If row.Length > 0 Then
                    'Delete
                    Dim Row_i As DataRow = row(0)
                    ' The database delete runs first, and the row leaves the grid only when
                    ' Delete_ExpenseMaster reports it deleted.
                    'Delete Database
                    If ExpenseObj.Delete_ExpenseMaster(ExpenseType, ExpenseCode) Then
                        ds.Tables("ExpenseMaster").Rows.Remove(Row_i)
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("Cannot delete the expense master data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub ComboExpenseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboExpenseType.SelectedIndexChanged
        Try
            ' The grid switches between "R" and "P" records as the combo changes; the text boxes
            ' are not cleared.
            If ComboExpenseType.SelectedIndex = 0 Then
                dv.RowFilter = "ExpenseType = 'R'"
            Else
                dv.RowFilter = "ExpenseType = 'P'"
            End If
        Catch ex As NullReferenceException
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected row's code and description into the inputs so a following save edits
    ''' that record. The type is not copied because the grid only shows rows of the combo's current
    ''' type.
    ''' </summary>
    Private Sub ExpenseGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpenseGrid.DoubleClick
        If ExpenseGrid.SelectedRows.Count = 0 Then Exit Sub
        txtExpenseCode.Text = ExpenseGrid.SelectedRows(0).Cells("colExpenseCode").Value
        txtExpenseDesc.Text = ExpenseGrid.SelectedRows(0).Cells("colExpenseDesc").Value
    End Sub

    Private Sub txtExpenseDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExpenseDesc.KeyPress
        ' Enter in the description box saves straight away, going through the same permission and
        ' validation checks as the button.
        If Asc(e.KeyChar) = 13 Then
            btnSave.PerformClick()
        End If
    End Sub

    Private Sub txtExpenseDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExpenseDesc.TextChanged

    End Sub
End Class
