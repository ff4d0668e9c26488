Imports System.Windows.Forms

Public Class frmBroadCast_Ver1

    Private _GroupID As String
    Private _TaskID As String
    Private _parent_menu As String = ""

    ''' <summary>
    ''' GroupPermissionObj only loads the permission record. The form's Created, Modified and
    ''' Deleted checks all read rGroupPermission, which is filled once in the Load handler.
    ''' </summary>
    Dim GroupPermissionObj As New GroupPermission
    Private rGroupPermission As GroupPermission.GroupPermissionRecord
    Private BroadCastObj As New BroadCast
    Private dsSales As DataSet

    ''' <summary>
    ''' IsModified is set by the date, key and checkbox handlers and cleared after a reset, load or
    ''' successful save. The save prompts in CreateNewBroad and FormClosing look at it again after
    ''' Update_BroadCast to tell whether the save went through.
    ''' </summary>
    Private IsModified As Boolean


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

    Friend WriteOnly Property Parent_Menu() As String
        Set(ByVal Value As String)
            _parent_menu = Value
        End Set
    End Property

    ''' <summary>
    ''' If there are unsaved edits, it asks first. Cancel stops here. Yes tries to save, and a
    ''' failed save leaves IsModified True, so the reset is abandoned. No goes on and discards the
    ''' edits.
    ''' </summary>
    Sub CreateNewBroad()
        If Use_Exit_Message_Approved And Me.IsModified Then
            Dim DialogResult As DialogResult

            DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Select Case DialogResult
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes
                    Me.Update_BroadCast()
                    If Me.IsModified Then Exit Sub
            End Select
        End If


        ' The create-permission check comes after the save prompt, so a user without create rights
        ' can still save pending edits before being refused.
        If rGroupPermission.Created <> RecordPermission.Allow Then
            Show_MSG_Permission()
            Exit Sub
        End If


        Reset_Broadcast_Form()
    End Sub

    ''' <summary>
    ''' Clears the form for a new message: today's date, an empty text and the full sales list.
    ''' </summary>
    Private Sub Reset_Broadcast_Form()
        ClearDataInForm(Me, "lb*")
        dtpBroadDate.Enabled = True
        dtpBroadDate.Value = Now
        dtpBroadDate.Focus()
        txtMessage.Text = ""
        txtMessage.Focus()
        Show_SalesList()

        ' This is cleared last because setting the date and refilling the checked list can raise
        ' ValueChanged and ItemChecked, which set IsModified back to True.
        IsModified = False
    End Sub

    Private Sub Show_SalesList()

        Try

            ' A fresh DataSet is built each time, so rows from an earlier date or message never
            ' carry over into the list.
            dsSales = New DataSet
            ' The query gets the picked date and the current message text along with the call, and
            ' the rows come back in a table named "Sales".
            BroadCastObj.Select_Sales(dsSales, CV.StringDateEN(dtpBroadDate.Value), txtMessage.Text)
            lvwSales.Items.Clear()

            For Each r As DataRow In dsSales.Tables("Sales").Rows
                Dim isCheck As String = CV.String(r.Item("IsRead"))
                Dim lvw As New ListViewItem
                lvw.Text = r.Item("SalesNo")
                lvw.SubItems.Add(r.Item("SalesName"))
                ' IsRead decides each row's state. "1" shows Yes and "0" shows No, and both are
                ' checked, marking salespeople who already hold this message. Any other value
                ' shows blank and unchecked.
                Select Case isCheck
                    Case "1"
                        lvw.SubItems.Add("Yes")
                        lvw.Checked = True
                    Case "0"
                        lvw.SubItems.Add("No")
                        lvw.Checked = True
                    Case Else
                        lvw.SubItems.Add("")
                        lvw.Checked = False
                End Select
                lvwSales.Items.Add(lvw)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesList", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
     
    End Sub

    ''' <summary>
    ''' The result is True only after a full commit. The permission exit falls through with the
    ''' Boolean default of False.
    ''' </summary>
    Friend Function Update_BroadCast() As Boolean

     
        With rGroupPermission
            ' The save goes ahead if either create or modify rights are allowed. It is refused
            ' only when both are denied.
            If .Created <> RecordPermission.Allow And .Modified <> RecordPermission.Allow Then
                Show_MSG_Permission()
                Exit Function
            End If
        End With

        If txtMessage.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Message Broad", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtMessage.Focus()
            Return False
        End If

        If lvwSales.CheckedItems.Count = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Sales No.", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End If

        BroadCastObj.BEGIN_TRANS()

        Try

            Dim status As Boolean

            ' The sequence comes from Get_MaxSeq for the picked date and is computed once. Every
            ' recipient row written below shares that same Seq.
            Dim maxSeq As Integer = BroadCastObj.Get_MaxSeq(CV.StringDateEN(dtpBroadDate.Value))
            Dim BroadDate As String = CV.StringDateEN(dtpBroadDate.Value)
            ' The save is a replace. All existing rows with this message text and date are removed
            ' first, then one row is inserted per checked salesperson. For example, with 3 of 5
            ' items checked, 3 rows are written, each with IsRead "0", so earlier read marks are
            ' reset.
            status = BroadCastObj.Delete_BroadCast_ByMessage(txtMessage.Text, BroadDate)
            For Each lvw As ListViewItem In lvwSales.Items
                If lvw.Checked = True Then
                    Dim r As New BroadCast.BroadCastRec
                    r.IsRecord = False
                    r.SalesNo = lvw.Text
                    r.BroadDate = BroadDate
                    r.Seq = maxSeq
                    r.MessageBroad = txtMessage.Text
                    r.IsRead = "0"

                    status = BroadCastObj.Save_BroadCast(r)
                    ' Throwing here sends control to the Catch block, which rolls back the delete
                    ' and any rows already inserted in this transaction.
                    If status = False Then Throw New Exception("Cannot save the data.")

                End If
            Next

            BroadCastObj.COMMIT_TRANS()
            status = True
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Broadcast Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' IsModified is cleared before CreateNewBroad so that it does not ask to save the data
            ' just written.
            Me.IsModified = False
            Me.CreateNewBroad()

            Update_BroadCast = status
        Catch ex As Exception
            BroadCastObj.ROLLBACK_TRANS()
            Update_BroadCast = False
            MessageBox.Show(ex.Message, "Update_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
     
    End Function

    ''' <summary>
    ''' The message text and the picked date together select which rows are deleted. The recipient
    ''' checkboxes play no part here.
    ''' </summary>
    Friend Function Delete_BroadCast() As Boolean

    

        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            Show_MSG_Permission()
            Exit Function
        End If

        If txtMessage.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "MessageBroad", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtMessage.Focus()
            Exit Function
        End If


        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to delete the data?"), "Delete Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Function
        End If

        BroadCastObj.BEGIN_TRANS()
        Try

            Dim status As Boolean

            status = BroadCastObj.Delete_BroadCast_ByMessage(txtMessage.Text, CV.StringDateEN(dtpBroadDate.Value))

            If status = True Then
                BroadCastObj.COMMIT_TRANS()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully deleted."), "Confirm Delete", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The form is cleared without CreateNewBroad's checks, so it does not depend on
                ' create rights.
                Reset_Broadcast_Form()
            Else
                ' When Delete_BroadCast_ByMessage returns False, the transaction is rolled back
                ' and the form keeps its current contents.
                BroadCastObj.ROLLBACK_TRANS()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot delete the data."), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If

            Delete_BroadCast = status
        Catch ex As Exception
            BroadCastObj.ROLLBACK_TRANS()
            Delete_BroadCast = False
            MessageBox.Show(ex.Message, "Delete_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' This follows the same save prompt as CreateNewBroad. Setting e.Cancel keeps the form open
    ''' when the user cancels or when the save leaves IsModified True.
    ''' </summary>
    Private Sub frmBroadCast_Ver1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message_Approved And Me.IsModified Then
            Dim DialogResult As DialogResult

            DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to save the changes?"), Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Select Case DialogResult
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes
                    Me.Update_BroadCast()
                    If Me.IsModified Then
                        e.Cancel = True
                        Exit Sub
                    End If
            End Select
        End If
    End Sub

    Private Sub frmBroadCast_Ver1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor
        dtpBroadDate.Value = Now
        ClearDataInForm(Me, "lb*")
        LanguageRM.Set_Language(Me)
        Show_SalesList()


        ' The task ID is taken from the form caption before the first ".". For example, a caption
        ' "B01.Broadcast" gives TaskID "B01" and MainMenu "B". It overwrites any value given
        ' through the TaskID property.
        Dim tmpTaskID As String() = Me.Text.Split(".")
        With CurrentTask
            .MainMenu = tmpTaskID(0).Substring(0, 1)
            .TaskID = tmpTaskID(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' This must run after _TaskID is set from the caption, and _GroupID must be assigned by
        ' the caller before the form loads. Until this line runs, rGroupPermission holds no loaded
        ' permissions.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)

        ' This is reset here because setting the date and loading the sales list above can raise
        ' the change handlers.
        IsModified = False
        Cursor.Current = Cursors.Default


    End Sub


    Private Sub dtpBroadDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpBroadDate.KeyPress
        ' Enter (13) moves on to the message box and Escape (27) is ignored. Any other key marks
        ' the form as changed.
        If Asc(e.KeyChar) = 13 Then
            Me.txtMessage.Focus()
        ElseIf Asc(e.KeyChar) <> 27 Then
            IsModified = True
        End If
    End Sub

    Private Sub frmBroadCast_Ver1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control And e.KeyCode = Keys.N Then
        ElseIf e.Control And e.KeyCode = Keys.S Then
        ElseIf e.Control And e.KeyCode = Keys.D Then
        Else
            Select Case e.KeyCode
                Case Keys.Enter

                Case Keys.Escape

            End Select
        End If
    End Sub

    Private Function ChangeBroadDate(ByVal Sales As String, ByVal OldDate As String, ByVal NewDate As String) As Short


    End Function

    Private Sub btnBroadLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBroadLookup.Click
        Dim frmLookupBroadcast As New frmLookupBroadcast
        ' The picked message and date replace the current ones. The sales list is reloaded only
        ' when a non-empty message came back; otherwise the old list stays.
        If frmLookupBroadcast.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtMessage.Text = frmLookupBroadcast.BroadMessage
            dtpBroadDate.Value = CV.DateStringEN(frmLookupBroadcast.BroadDate)
            If txtMessage.TextLength > 0 Then
                Show_SalesList()
            End If
            ' After a pick, the TAB keystroke sends focus on to the next control in tab order.
            SendKeys.Send("{TAB}")
        Else
            txtMessage.Focus()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released
        ' explicitly here.
        frmLookupBroadcast.Dispose()
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        For Each lvw As ListViewItem In lvwSales.Items
            ' Each change raises lvwSales_ItemChecked, so toggling chkAll marks the form as
            ' modified.
            lvw.Checked = chkAll.Checked
        Next
    End Sub

    Private Sub lvwSales_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwSales.ItemChecked
        IsModified = True
    End Sub

    Private Sub lvwSales_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSales.SelectedIndexChanged

    End Sub

    Private Sub dtpBroadDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpBroadDate.ValueChanged
        IsModified = True
    End Sub

    Private Sub txtMessage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMessage.KeyPress
        Select Case e.KeyChar
            ' Typed commas, double quotes, apostrophes, slashes, backslashes and pipes are
            ' swallowed, so keyboard input never puts them into the message text that later
            ' identifies rows to replace or delete.
            Case ","c, """"c, "'"c, "/"c, "\"c, "|"c
                e.Handled = True
        End Select
    End Sub
End Class
