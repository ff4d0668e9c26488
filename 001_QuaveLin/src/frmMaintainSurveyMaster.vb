' Edits one survey question set: a header (set number and description) plus a grid of questions,
' each with an answer type and up to ten choice texts. Questions are typed into the detail
' controls and go into the grid through Add, come back through Edit and leave through Delete.
' Nothing reaches storage until SaveQuestionSet, which writes the header and rebuilds every detail
' row from the grid inside one transaction. The fields _newset, _newrow, _editrow and IsModified
' are shared across handlers: they pick insert or update, append or overwrite, and whether to
' prompt to save. Permissions loaded at form load decide which buttons work.
Imports C1.Win.C1FlexGrid
''' <summary>
''' Grid layout kept by every method: row 0 is the header and the last row is a trailing blank row,
''' so question rows are 1 to Rows.Count - 2, and Rows.Count = 2 means no questions.
''' </summary>
Public Class frmMaintainSurveyMaster

    ''' <summary>
    ''' _newset chooses between adding and editing the header on save and turns on the duplicate set
    ''' check; _newrow is False only between Edit and the next Add.
    ''' </summary>
    Private _newset As Boolean, _newrow As Boolean
    ''' <summary>
    ''' Grid row that the next Add overwrites while _newrow is False.
    ''' </summary>
    Private _editrow As Integer
    ''' <summary>
    ''' Must be set before the form loads, because Load reads it to fetch permissions.
    ''' </summary>
    Private _GroupID As String
    Private _TaskID As String

    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Filled at Load; its Created, Modified and Deleted values gate the buttons and the public
    ''' new, save and delete entry points.
    ''' </summary>
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord

    ''' <summary>
    ''' Set by keystrokes, combo changes and grid edits, and cleared after a save, a delete or a new
    ''' set; while True, starting a new set or closing the form prompts to save.
    ''' </summary>
    Private IsModified As Boolean

    Public Property NewSet() As Boolean
        Get
            Return _newset
        End Get
        Set(ByVal Value As Boolean)
            _newset = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only inputs the caller supplies before showing the form.
    ''' </summary>
    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    Private Sub ClearQuestionHeader()

        txtSetNo.Enabled = True
        txtSetNo.Text = ""
        txtSetDesc.Text = ""

    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to -1 raises SelectedIndexChanged when the index actually changes,
    ''' which re-enables the choice boxes and sets IsModified.
    ''' </summary>
    Private Sub ClearQuestionDetail()

        txtQuesDesc.Text = ""
        ComboAnstype.SelectedIndex = -1
        txtChoice1.Text = ""
        txtChoice2.Text = ""
        txtChoice3.Text = ""
        txtChoice4.Text = ""
        txtChoice5.Text = ""
        txtChoice6.Text = ""
        txtChoice7.Text = ""
        txtChoice8.Text = ""
        txtChoice9.Text = ""
        txtChoice10.Text = ""

    End Sub

    Private Sub ClearGridQuestionDetail()

        With GridQuestionDetail
            ' RemoveRange removes Count - 2 rows starting at row 1, leaving the header and the
            ' trailing blank row; with Count = 2 it removes nothing.
            .Rows.RemoveRange(1, .Rows.Count - 2)
        End With

    End Sub

    ''' <summary>
    ''' Order matters: unsaved changes are offered for saving first, and the Created permission is
    ''' checked only after that.
    ''' </summary>
    Public Sub NewQuestionSet()
        If Use_Exit_Message_Approved = True Then
            If IsModified = True Then
                Dim rtn As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
                If rtn = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf rtn = Windows.Forms.DialogResult.Yes Then
                    SaveQuestionSet()
                    ' SaveQuestionSet leaves IsModified True on validation, permission or database
                    ' failure, so the current set stays on screen.
                    If IsModified = True Then Exit Sub
                End If
            End If
        End If

        If rGroupPermission.Created <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Sub
        End If

        ClearQuestionHeader()
        ClearQuestionDetail()
        ClearGridQuestionDetail()

        _newset = True
        _newrow = True

        txtSetNo.Focus()

        ' Reset last because ClearQuestionDetail can set IsModified through the combo's change
        ' event.
        IsModified = False
    End Sub

    ''' <summary>
    ''' Same reset as NewQuestionSet but with no save prompt, no permission check and no IsModified
    ''' reset.
    ''' </summary>
    Private Sub Clear_Screen()
        ClearQuestionHeader()
        ClearQuestionDetail()
        ClearGridQuestionDetail()

        _newset = True
        _newrow = True
        txtSetNo.Focus()
    End Sub

    ''' <summary>
    ''' Only the ten choice boxes are toggled; the question text and the answer type stay editable.
    ''' </summary>
    Private Sub SetEnableQuestionDetailInput(ByVal state As Boolean)

        txtChoice1.Enabled = state
        txtChoice2.Enabled = state
        txtChoice3.Enabled = state
        txtChoice4.Enabled = state
        txtChoice5.Enabled = state
        txtChoice6.Enabled = state
        txtChoice7.Enabled = state
        txtChoice8.Enabled = state
        txtChoice9.Enabled = state
        txtChoice10.Enabled = state

    End Sub

    ''' <summary>
    ''' Renumbers the rows after a removal at iRowIndex. Example: questions 1 to 4 in rows 1 to 4
    ''' (Count 6); removing row 2 leaves Count 5, and the loop over rows 2 and 3 turns 3 and 4 into
    ''' 2 and 3.
    ''' </summary>
    Private Sub ShiftQuestNo(ByVal iRowIndex As Short)

        Dim i As Short

        With GridQuestionDetail
            For i = iRowIndex To .Rows.Count - 2
                .Item(i, "QuesNo") = .Item(i, "QuesNo") - 1
            Next
        End With

    End Sub

    ''' <summary>
    ''' Returns True only when the transaction commits. Every early exit returns False, including
    ''' Exit Function, which returns the unassigned default, and IsModified stays True so callers
    ''' can tell the save failed.
    ''' </summary>
    Public Function SaveQuestionSet() As Boolean

        With rGroupPermission
            ' Denied only when both create and modify are refused; either right alone is enough to
            ' save.
            If .Created <> RecordPermission.Allow And .Modified <> RecordPermission.Allow Then
                LANRERO.Show_MSG_Permission()
                Exit Function
            End If
        End With

        Dim success As Boolean = True

        If txtSetNo.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
            txtSetNo.Focus()
            Return False
        End If

        ' Two rows means only the header and the trailing blank row, so there is no question to
        ' save.
        If GridQuestionDetail.Rows.Count = 2 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
            txtQuesDesc.Focus()
            Return False
        End If

        ' Only a new set is checked for an existing set number; an edited set updates its own
        ' header.
        If _newset = True Then
            If SurveyObj.Exist_SurveyMaster(txtSetNo.Text.Trim) = True Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
                txtSetNo.Focus()
                Return False
            End If
        End If

        ' Everything from here to the commit runs in one transaction on SurveyObj, so the header
        ' write, the detail delete and the detail re-inserts succeed or roll back together.
        SurveyObj.BEGIN_TRANS()

        Try
            'Save Header
            Dim sMasHeader As Survey.SurveyMasterHeaderType
            Dim sMasDetail As Survey.SurveyMasterDetailType
            Dim i As Short

            sMasHeader.SetNo = txtSetNo.Text
            sMasHeader.SetDesc = txtSetDesc.Text

            If _newset = True Then
                SurveyObj.AddSurveyMasterHeader(sMasHeader)
            Else
                SurveyObj.EditSurveyMasterHeader(sMasHeader)
            End If

            'Save Detail
            SurveyObj.DeleteSurveyMasterDetail(txtSetNo.Text)

            ' The detail rows are deleted and rebuilt from the grid, so removed or renumbered
            ' questions are replaced rather than merged. sMasDetail is reused, but every field is
            ' reassigned on each pass.
            With Me.GridQuestionDetail
                For i = 1 To .Rows.Count - 2
                    sMasDetail.SetNo = txtSetNo.Text
                    sMasDetail.QuesNo = .Item(i, "QuesNo")
                    sMasDetail.QuesDesc = .Item(i, "QuesDesc")
                    sMasDetail.AnsType = .Item(i, "AnsType")
                    sMasDetail.Choice1 = .Item(i, "Choice1")
                    sMasDetail.Choice2 = .Item(i, "Choice2")
                    sMasDetail.Choice3 = .Item(i, "Choice3")
                    sMasDetail.Choice4 = .Item(i, "Choice4")
                    sMasDetail.Choice5 = .Item(i, "Choice5")
                    sMasDetail.Choice6 = .Item(i, "Choice6")
                    sMasDetail.Choice7 = .Item(i, "Choice7")
                    sMasDetail.Choice8 = .Item(i, "Choice8")
                    sMasDetail.Choice9 = .Item(i, "Choice9")
                    sMasDetail.Choice10 = .Item(i, "Choice10")
                    SurveyObj.AddSurveyMasterDetail(sMasDetail)
                Next
            End With

            SurveyObj.COMMIT_TRANS()

            ' After the first save, later saves of the same set take the edit-header path.
            _newset = False

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)

            IsModified = False

        Catch ex As Exception
            ' On failure nothing is kept, and _newset and IsModified keep their values, so the
            ' user can retry.
            SurveyObj.ROLLBACK_TRANS()
            success = False
            MessageBox.Show("Could not save question set!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return success

    End Function

    ''' <summary>
    ''' Loads a stored set into the header fields and the grid. Returns False when no header row
    ''' matches or the load throws, and leaves the screen unchanged when nothing is found.
    ''' </summary>
    Private Function ShowQuestionSet(ByVal iSetNo As String) As Boolean

        Dim surveyData As New Survey
        Dim dsMasHead As DataSet = New DataSet
        Dim dsMasDetail As DataSet = New DataSet
        Dim row, detRow As DataRow
        Dim p As Short
        Dim success As Boolean = True

        Try
            dsMasHead = surveyData.GetSurveyMasterHeader(iSetNo)

            If dsMasHead.Tables(0).Rows.Count > 0 Then
                row = dsMasHead.Tables(0).Rows(0)

                txtSetNo.Text = row("SetNo")
                txtSetDesc.Text = row("SetDesc")

                ' Locks the set number so a loaded set cannot be renamed; ClearQuestionHeader
                ' unlocks it.
                txtSetNo.Enabled = False

                Call ClearGridQuestionDetail()

                dsMasDetail = surveyData.GetSurveyMasterDetail(iSetNo)

                With GridQuestionDetail
                    For Each detRow In dsMasDetail.Tables(0).Rows
                        ' Inserting at Count - 1 keeps the trailing blank row last.
                        p = .Rows.Count - 1
                        .Rows.Insert(p)

                        .Item(p, "QuesNo") = detRow("QuesNo")
                        .Item(p, "QuesDesc") = detRow("QuesDesc")
                        .Item(p, "AnsType") = detRow("AnsType")
                        ' Null choice columns become empty strings, so Edit can later copy them
                        ' into text boxes.
                        .Item(p, "Choice1") = IIf(IsDBNull(detRow("Choice1")) = True, "", detRow("Choice1"))
                        .Item(p, "Choice2") = IIf(IsDBNull(detRow("Choice2")) = True, "", detRow("Choice2"))
                        .Item(p, "Choice3") = IIf(IsDBNull(detRow("Choice3")) = True, "", detRow("Choice3"))
                        .Item(p, "Choice4") = IIf(IsDBNull(detRow("Choice4")) = True, "", detRow("Choice4"))
                        .Item(p, "Choice5") = IIf(IsDBNull(detRow("Choice5")) = True, "", detRow("Choice5"))
                        .Item(p, "Choice6") = IIf(IsDBNull(detRow("Choice6")) = True, "", detRow("Choice6"))
                        .Item(p, "Choice7") = IIf(IsDBNull(detRow("Choice7")) = True, "", detRow("Choice7"))
                        .Item(p, "Choice8") = IIf(IsDBNull(detRow("Choice8")) = True, "", detRow("Choice8"))
                        .Item(p, "Choice9") = IIf(IsDBNull(detRow("Choice9")) = True, "", detRow("Choice9"))
                        .Item(p, "Choice10") = IIf(IsDBNull(detRow("Choice10")) = True, "", detRow("Choice10"))
                    Next
                End With

                _newset = False
            Else
                success = False
            End If

        Catch ex As Exception
            success = False
            MessageBox.Show("Could not show question set!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return success

    End Function

    ''' <summary>
    ''' Returns False on refused permission, on failed validation, when the user answers No and on
    ''' exception; it returns True even when the header delete reports no row, and then the screen
    ''' is left as it is.
    ''' </summary>
    Public Function DeleteQuestionSet() As Boolean

        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Function
        End If

        Dim success As Boolean = True

        If txtSetNo.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
            txtSetNo.Focus()
            Return False
        End If

        ' A set with no questions in the grid cannot be deleted from this screen.
        If GridQuestionDetail.Rows.Count = 2 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
            txtQuesDesc.Focus()
            Return False
        End If

        ' CSQ is applied to the set number shown in the prompt.
        Dim rtn As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to delete the data?") & vbCrLf & CSQ(txtSetNo.Text), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)

        If rtn = Windows.Forms.DialogResult.No Then
            Exit Function
        End If

        ' This delete uses a fresh Survey object and opens no transaction, unlike SaveQuestionSet.
        Try
            ' Details go before the header. The screen is reset only when the header delete
            ' reports a deleted row.
            With New Survey
                .DeleteSurveyMasterDetail(txtSetNo.Text)
                If .DeleteSurveyMasterHeader(txtSetNo.Text) > 0 Then
                    ' The deleted set is cleared from the screen with no save prompt.
                    Call Clear_Screen()
                    IsModified = False
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data has been successfully deleted."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, Windows.Forms.MessageBoxDefaultButton.Button1)
                End If
            End With

        Catch ex As Exception
            success = False
            MessageBox.Show("Could not delete question set!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return success

    End Function

    ''' <summary>
    ''' Loads the set only when the lookup dialog returns OK; the dialog is disposed either way.
    ''' </summary>
    Public Sub LookupQuestionSet()

        Dim frm As frmLookupSurveyMaster = New frmLookupSurveyMaster

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtSetNo.Text = frm.SetNo
            Call ShowQuestionSet(txtSetNo.Text)
        End If

        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Shared data object used by SaveQuestionSet for the existence check and its transaction.
    ''' </summary>
    Private SurveyObj As New Survey

    ''' <summary>
    ''' Cancel keeps the form open. Yes saves and keeps it open if the save failed. No closes and
    ''' discards the changes.
    ''' </summary>
    Private Sub frmMaintainSurveyMaster_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Use_Exit_Message_Approved = True Then
            If IsModified = True Then
                Dim rtn As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
                If rtn = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                Else
                    If rtn = Windows.Forms.DialogResult.Yes Then
                        SaveQuestionSet()
                        If IsModified = True Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the form modified on any key other than Enter and Escape. vbNewLine and vbCrLf both
    ''' begin with character 13, so that case matches Enter alone.
    ''' </summary>
    Private Sub frmMaintainSurveyMaster_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                Case Asc(vbNewLine), Asc(vbCrLf)

                Case Asc(Chr(Keys.Escape))

                Case Else
                    IsModified = True
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clear_Screen runs before the language and permission setup, so the first-load state matches
    ''' a new set.
    ''' </summary>
    Private Sub frmMaintainSurveyMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Clear_Screen()
        Call LanguageRM.Set_Language(Me)

        ' These values are overwritten a few lines later by values taken from the form caption.
        With LANRERO.CurrentTask
            .MainMenu = "02"
            .TaskID = _TaskID
            .ScreenName = "Survey Master"
            .ChangeData = ""
        End With

        '======== Get Current Task and Write LOG =========[START]
        Dim Head_Text() As String = Me.Text.Split(".")
        With LANRERO.CurrentTask
            ' The caption is split on periods: the text before the first period becomes the task
            ' ID, and its first character becomes the main menu. Example: "0203.Survey Master"
            ' gives task ID "0203" and main menu "0".
            .MainMenu = Head_Text(0).Substring(0, 1)
            .TaskID = Head_Text(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        Call LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        '======== Get Current Task =================[END]

        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, LANRERO.CurrentTask.TaskID)

        ' Each button is enabled only when its matching right equals Allow: Add for create, Edit
        ' for modify and Delete for delete.
        With rGroupPermission
            If .Created = RecordPermission.Allow Then
                btnAdd.Enabled = True
            Else
                btnAdd.Enabled = False
            End If

            If .Modified = RecordPermission.Allow Then
                btnEdit.Enabled = True
            Else
                btnEdit.Enabled = False
            End If

            If .Deleted = RecordPermission.Allow Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        End With

        ' Cleared here because the setup above can raise events that set IsModified.
        IsModified = False
    End Sub

    ''' <summary>
    ''' Answer types 0 and 1 take no choices, so the choice boxes are cleared and disabled; any
    ''' other index, including -1, enables them.
    ''' </summary>
    Private Sub ComboAnstype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAnstype.SelectedIndexChanged
        Select Case ComboAnstype.SelectedIndex
            Case 0, 1
                SetEnableQuestionDetailInput(False)
                txtChoice1.Text = ""
                txtChoice2.Text = ""
                txtChoice3.Text = ""
                txtChoice4.Text = ""
                txtChoice5.Text = ""
                txtChoice6.Text = ""
                txtChoice7.Text = ""
                txtChoice8.Text = ""
                txtChoice9.Text = ""
                txtChoice10.Text = ""
            Case Else
                SetEnableQuestionDetailInput(True)
        End Select

        IsModified = True
    End Sub

    ''' <summary>
    ''' The Enter handlers chain focus in entry order: set number, description, question, answer
    ''' type, choices 1 to 10, then Add. Handled stops the Enter key from reaching the control.
    ''' </summary>
    Private Sub txtQuesDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuesDesc.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ComboAnstype.Focus()
        End If
    End Sub

    Private Sub txtChoice1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice1.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtChoice2.Focus()
        End If
    End Sub

    Private Sub txtChoice2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice2.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtChoice3.Focus()
        End If
    End Sub

    Private Sub txtChoice3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice3.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtChoice4.Focus()
        End If
    End Sub

    Private Sub txtChoice4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice4.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtChoice5.Focus()
        End If
    End Sub

    Private Sub txtChoice5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice5.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtChoice6.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Commits the detail controls into the grid: it appends a row, or overwrites the row chosen by
    ''' Edit.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If txtQuesDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
            txtQuesDesc.Focus()
            Exit Sub
        End If

        If ComboAnstype.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
            ComboAnstype.Focus()
            Exit Sub
        End If

        ' Answer types 2 and 3 need at least the first choice; choices 2 to 10 stay optional.
        If ComboAnstype.SelectedIndex = 2 Or ComboAnstype.SelectedIndex = 3 Then
            If txtChoice1.Text.Trim = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
                txtChoice1.Focus()
                Exit Sub
            End If
        End If

        With GridQuestionDetail
            Dim p As Short

            ' _newrow is False only after Edit; then the row chosen at Edit is overwritten
            ' instead of a row being appended.
            If _newrow = True OrElse _editrow > .Rows.Count - 2 Then
                p = .Rows.Count - 1
                .Rows.Insert(p)
            Else
                p = _editrow
            End If

            ' QuesNo is the grid row index, so numbering follows grid order. Example: the first
            ' append into an empty grid inserts at row 1 and gets QuesNo 1.
            .Item(p, "QuesNo") = p
            .Item(p, "QuesDesc") = txtQuesDesc.Text
            .Item(p, "AnsType") = ComboAnstype.SelectedIndex
            .Item(p, "Choice1") = txtChoice1.Text
            .Item(p, "Choice2") = txtChoice2.Text
            .Item(p, "Choice3") = txtChoice3.Text
            .Item(p, "Choice4") = txtChoice4.Text
            .Item(p, "Choice5") = txtChoice5.Text
            .Item(p, "Choice6") = txtChoice6.Text
            .Item(p, "Choice7") = txtChoice7.Text
            .Item(p, "Choice8") = txtChoice8.Text
            .Item(p, "Choice9") = txtChoice9.Text
            .Item(p, "Choice10") = txtChoice10.Text
        End With

        ' Resetting _newrow after the write makes the following Add append again.
        ClearQuestionDetail()
        _newrow = True
        txtQuesDesc.Focus()

        IsModified = True
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the detail controls for editing; it does nothing when the
    ''' grid has no questions or the trailing blank row is selected.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim i As Short

        i = GridQuestionDetail.Row
        If GridQuestionDetail.Rows.Count = 2 Then Exit Sub
        If i = GridQuestionDetail.Rows.Count - 1 Then Exit Sub

        With GridQuestionDetail
            txtQuesDesc.Text = .Item(i, "QuesDesc")
            ' The answer type is set before the choices because its change event clears choice
            ' boxes for types 0 and 1; the stored choices then overwrite them.
            ComboAnstype.SelectedIndex = .Item(i, "AnsType")
            txtChoice1.Text = .Item(i, "Choice1")
            txtChoice2.Text = .Item(i, "Choice2")
            txtChoice3.Text = .Item(i, "Choice3")
            txtChoice4.Text = .Item(i, "Choice4")
            txtChoice5.Text = .Item(i, "Choice5")
            txtChoice6.Text = .Item(i, "Choice6")
            txtChoice7.Text = .Item(i, "Choice7")
            txtChoice8.Text = .Item(i, "Choice8")
            txtChoice9.Text = .Item(i, "Choice9")
            txtChoice10.Text = .Item(i, "Choice10")
        End With

        ' The next Add writes back into the row selected here.
        _editrow = i
        _newrow = False
        txtQuesDesc.Focus()

        IsModified = True
    End Sub

    ''' <summary>
    ''' Removes the selected question, renumbers the rows below it and cancels any pending Edit by
    ''' setting _newrow to True.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim i As Short

        i = GridQuestionDetail.Row
        If GridQuestionDetail.Rows.Count = 2 Then Exit Sub
        If i = GridQuestionDetail.Rows.Count - 1 Then Exit Sub

        GridQuestionDetail.RemoveItem(i)
        Call ShiftQuestNo(i)
        Call ClearQuestionDetail()
        _newrow = True
        txtQuesDesc.Focus()

        IsModified = True
    End Sub

    ''' <summary>
    ''' Enter on the set number loads a stored set; when nothing is found, it starts a new set under
    ''' that number with an empty description and grid.
    ''' </summary>
    Private Sub txtSetNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSetNo.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                If txtSetNo.Text <> "" Then
                    'check new set or not
                    'not new set then VerifyQuestionSet
                    If ShowQuestionSet(txtSetNo.Text) = True Then
                        _newset = False
                    Else
                        ' The set number the user typed is kept, and only the description and the
                        ' questions are cleared.
                        _newset = True
                        txtSetDesc.Text = ""
                        ClearQuestionDetail()
                        ClearGridQuestionDetail()
                    End If
                End If
                txtSetDesc.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSetDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSetDesc.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtQuesDesc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' KeyDown is used here, unlike the KeyPress handlers of the text boxes, to catch Enter on the
    ''' combo.
    ''' </summary>
    Private Sub ComboAnstype_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboAnstype.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtChoice1.Focus()
        End If
    End Sub

    Private Sub txtChoice6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice6.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtChoice7.Focus()
        End If
    End Sub

    Private Sub txtChoice7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice7.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtChoice8.Focus()
        End If
    End Sub

    Private Sub txtChoice8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice8.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtChoice9.Focus()
        End If
    End Sub

    Private Sub txtChoice9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice9.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            txtChoice10.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The chain ends on the Add button, so pressing Enter next adds the question.
    ''' </summary>
    Private Sub txtChoice10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtChoice10.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            btnAdd.Focus()
        End If
    End Sub

    Private Sub txtSetNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSetNo.TextChanged

    End Sub
End Class
