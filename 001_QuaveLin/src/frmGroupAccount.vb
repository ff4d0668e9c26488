''' <summary>
''' Lists group accounts and lets the user add, edit or remove them, with the Add, Properties and
''' Remove buttons enabled only when the login group's permission for this task allows create,
''' modify and delete. On load it applies the language, fills the list, sets the current task from
''' the form caption, logs the form opening and then reads the permissions. Selecting a row caches
''' its group ID and name, which Properties and Remove check before acting, and a double-click runs
''' Properties. Add and Properties open frmTaskProgram modally and reload the list when it closes,
''' while Remove deletes the group's permissions and the account in one transaction.
''' </summary>
Public Class frmGroupAccount

    ''' <summary>
    ''' Set by the caller before the form loads, because Load uses it for the permission lookup.
    ''' </summary>
    Private _LoginGroupID As String
    Private _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Filled in Load and passed to frmTaskProgram from Add and Properties.
    ''' </summary>
    Private rGroupPermission As GroupPermission.GroupPermissionRecord = Nothing
    Private _parent_menu As String = ""
    Dim dsGroup As DataSet
    Dim GroupAccountObj As New GroupAccount
    ''' <summary>
    ''' Holds the selected row's ID and name, and is cleared when nothing is selected; an empty
    ''' value blocks Properties and Remove.
    ''' </summary>
    Private _GroupID As String = ""
    Private _GroupName As String = ""

    Friend WriteOnly Property LoginGroupID() As String
        Set(ByVal Value As String)
            _LoginGroupID = Value
        End Set
    End Property
    ''' <summary>
    ''' Any value set here is replaced in Load by the task ID taken from the caption.
    ''' </summary>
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
    Private Sub frmGroupList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        LanguageRM.Set_Language(Me)
        Call Show_GroupAccount()
        ' The part of the caption before the first dot becomes the task ID, and its first
        ' character becomes the main menu. For example, a caption of "A12.Group Account" gives
        ' TaskID "A12" and MainMenu "A".
        Dim split_text() As String = Me.Text.Split(".")
        With LANRERO.CurrentTask
            .MainMenu = split_text(0).Substring(0, 1)
            .TaskID = split_text(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' This must run after _TaskID is set from the caption, so permissions are read for the
        ' task this form shows.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_LoginGroupID, _TaskID)
        With rGroupPermission
            If .Created = RecordPermission.Allow Then
                btnAdd.Enabled = True
            Else
                btnAdd.Enabled = False
            End If
            If .Modified = RecordPermission.Allow Then
                btnProperties.Enabled = True
            Else
                btnProperties.Enabled = False
            End If
            If .Deleted = RecordPermission.Allow Then
                btnRemove.Enabled = True
            Else
                btnRemove.Enabled = False
            End If
        End With
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_GroupAccount()
        Cursor.Current = Cursors.WaitCursor
        Dim lstItem As ListViewItem
        Try
            lvwGroup.Items.Clear()

            ' A new DataSet is used on each reload, and rows are read from its "GroupAccount"
            ' table.
            dsGroup = New DataSet
            GroupAccountObj.Select_GroupAccount(dsGroup)
            For Each drowGroup As DataRow In dsGroup.Tables("GroupAccount").Rows()
                lstItem = New ListViewItem
                lstItem.Text = CV.String(drowGroup.Item("GroupName"))
                If CV.Bit(drowGroup.Item("Active")) = 1 Then
                    lstItem.SubItems.Add("Yes")
                Else
                    lstItem.SubItems.Add("No")
                End If
                ' GroupID goes in the third column, and the selection handler reads it back at
                ' SubItems(2), so the column order must stay in step.
                lstItem.SubItems.Add(CV.String(drowGroup.Item("GroupID")))
                lvwGroup.Items.Add(lstItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProperties.Click
        Dim Msg As String
        If _GroupID.Trim = "" OrElse _GroupName.Trim = "" Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Group ID", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The current administrator group cannot be edited here.
        If GroupAccountObj.Current_Administrator(_GroupID) Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Administrator", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim GroupAccount As New frmTaskProgram
        With GroupAccount
            .GroupID = _GroupID
            .LoginGroupPermission = rGroupPermission
            ' ShowDialog blocks until the child form closes, so the reload below picks up its
            ' changes.
            .ShowDialog()
            .Dispose()
            .Close()
        End With
        Show_GroupAccount()
    End Sub

    Private Sub lvwGroup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGroup.DoubleClick
        Try
            btnProperties.PerformClick()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "lvwGroup_DoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGroup.SelectedIndexChanged
        Try
            If lvwGroup.SelectedItems.Count > 0 Then
                ' Index 2 matches the GroupID column added in Show_GroupAccount.
                _GroupID = CV.String(lvwGroup.SelectedItems(0).SubItems(2).Text)
                _GroupName = CV.String(lvwGroup.SelectedItems(0).Text)
            Else
                _GroupID = ""
                _GroupName = ""
            End If
        Catch ex As Exception
            ' If the selection cannot be read, the cache is cleared, so Properties and Remove
            ' refuse to act.
            _GroupID = ""
            _GroupName = ""
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim GroupAccount As New frmTaskProgram
        With GroupAccount
            ' An empty GroupID opens the child form for a new group. Properties passes the
            ' selected group's ID instead.
            .GroupID = ""
            .LoginGroupPermission = rGroupPermission
            .ShowDialog()
            .Dispose()
            .Close()
        End With
        Show_GroupAccount()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim Msg As String

        If _GroupID.Trim = "" OrElse _GroupName.Trim = "" Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Group ID", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If GroupAccountObj.Current_Administrator(_GroupID) Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "Administrator", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' A group that still has user accounts cannot be deleted.
        If GroupAccountObj.Exist_UserAccount(_GroupID) Then
            Msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(Msg), "User Account", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            Msg = "Do you want to delete the data?"
            ' Answering No exits, but the Finally block still runs, so the list is reloaded
            ' anyway.
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(Msg), "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' Permissions are deleted before the account inside one transaction. If either delete
            ' throws, the rollback undoes both.
            GroupAccountObj.BEGIN_TRANS()
            GroupAccountObj.Delete_GroupPermission(_GroupID)
            GroupAccountObj.Delete_GroupAccount(_GroupID)
            GroupAccountObj.COMMIT_TRANS()

        Catch ex As Exception
            GroupAccountObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "btnRemove", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success, on failure and on a declined confirmation, so the list always shows
            ' the stored state.
            Show_GroupAccount()
        End Try
    End Sub


End Class
