''' <summary>
''' Lists broadcast messages, either all of them or only those in a chosen date range, and lets the
''' user delete the checked ones. On load it applies the language, fills the list, and takes the
''' task ID from the form title. It then logs the opening and enables Clear only when the group's
''' delete permission for that task is Allow. Show_BroadCast rebuilds the list whenever the filter
''' or the OK button asks for it. Clear_BroadCast deletes by message text inside one transaction and
''' reloads the list only after a commit.
''' </summary>
Public Class frmClearBroadcast
    Private _GroupID As String
    Private _TaskID As String
    Private GroupPermissionObj As New GroupPermission
    Private rGroupPermission As New GroupPermission.GroupPermissionRecord
    Private _parent_menu As String = ""
    Private BroadCastObj As New BroadCast
    Private ds As DataSet
    Private dr As DataRow
    Private intCurrentRowIndex As Integer
    ''' <summary>
    ''' Counts Show_BroadCast calls; a running load compares its own captured number with this to
    ''' notice it has been superseded by a newer load.
    ''' </summary>
    Private _loadVersion As Integer = 0
    Public LookupSelected As String = ""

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

    Private Sub frmClearBroadcast_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim aryTitle() As String
        Call LanguageRM.Set_Language(Me)

        Call Show_BroadCast()
        ' The part of the title before the first dot becomes the task ID and its first character
        ' the main menu, so "B12.Clear" gives TaskID "B12" and MainMenu "B"; the title must not
        ' start with a dot.
        aryTitle = Me.Text.Split(".")
        With LANRERO.CurrentTask
            .MainMenu = aryTitle(0).Substring(0, 1)
            .TaskID = aryTitle(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With
        LANRERO.Save_Log(LANRERO.CurrentTask, "", "", LANRERO.Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' _TaskID was just overwritten from the title, so the permission lookup uses the title's
        ' task ID rather than any value set through the TaskID property.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        If rGroupPermission.Deleted = RecordPermission.Allow Then
            btnClear.Enabled = True
        Else
            btnClear.Enabled = False
        End If
    End Sub

#Region "Functions"
    Private Sub Show_BroadCast()
        Dim item As ListViewItem
        Dim dtFrom As String
        Dim dtTo As String
        Dim myVersion As Integer

        ' Taking a new version number here is what lets an older, still-running load stop once
        ' this one starts.
        _loadVersion += 1
        myVersion = _loadVersion

        Try
            ds = New DataSet
            ' The range filter applies only when optSelected is checked; both dates go through
            ' CV.StringDateEN before reaching the query.
            If optSelected.Checked Then
                dtFrom = CV.StringDateEN(dtpFrom.Value)
                dtTo = CV.StringDateEN(dtpTo.Value)
                BroadCastObj.Select_BroadCast(ds, dtFrom, dtTo)
            Else
                BroadCastObj.Select_BroadCast(ds)
            End If

            'Load data into screen
            lvwSales.Items.Clear()
            For Each dr As DataRow In ds.Tables("BroadCast").Rows
                item = New ListViewItem
                item.Text = CV.StringDDMMYYYY(CV.String(dr("BroadDate")))
                item.SubItems.Add(CV.String(dr("MessageBroad")))
                lvwSales.Items.Add(item)
                ' DoEvents lets clicks and option changes run mid-loop; if they start another
                ' load, the version no longer matches and this loop stops adding rows.
                Application.DoEvents()
                If myVersion <> _loadVersion Then Exit For
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Call Clear_BroadCast()
    End Sub

    Private Function Clear_BroadCast() As Boolean
        Dim OK As Boolean
        Dim dtFrom As String
        Dim dtTo As String

        Dim value As String

        ' With nothing checked the function returns False without asking or touching the database.
        If lvwSales.CheckedItems.Count = 0 Then Exit Function

        value = "Do you want to delete the data?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(value), _
            "Clear", _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Function

        'Delete Database
        BroadCastObj.BEGIN_TRANS()

        Try
            ' Deletion is by message text, so every broadcast with the same text, within the range
            ' when one is chosen, is removed; a text listed on several dates is deleted once.
            OK = True
            Dim doneMessages As New List(Of String)
            For Each lvi As ListViewItem In lvwSales.Items
                If lvi.Checked AndAlso Not doneMessages.Contains(lvi.SubItems(1).Text) Then
                    doneMessages.Add(lvi.SubItems(1).Text)
                    If optSelected.Checked Then
                        dtFrom = CV.StringDateEN(dtpFrom.Value)
                        dtTo = CV.StringDateEN(dtpTo.Value)
                        ' The delete runs before AndAlso, so every checked message is still
                        ' attempted after a failure; a single False is enough to roll the whole
                        ' batch back.
                        OK = BroadCastObj.Delete_BroadCast_ByMessage(lvi.SubItems(1).Text, dtFrom, dtTo) AndAlso OK
                    Else
                        OK = BroadCastObj.Delete_BroadCast_ByMessage(lvi.SubItems(1).Text) AndAlso OK
                    End If
                End If
            Next

            ' Commit and the success message happen only when every delete returned True, and the
            ' list is reloaded only then.
            If OK Then
                BroadCastObj.COMMIT_TRANS()

                value = "The data have been successfully deleted."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(value), _
                    "Clear", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Asterisk, _
                    MessageBoxDefaultButton.Button1)

                Show_BroadCast()
            Else
                BroadCastObj.ROLLBACK_TRANS()
            End If

        Catch ex As Exception
            ' Any exception undoes every delete made so far in this batch and makes the function
            ' return False.
            BroadCastObj.ROLLBACK_TRANS()
            OK = False
            MessageBox.Show(ex.Message, "Clear_BroadCast", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return OK
    End Function


#End Region

    ''' <summary>
    ''' Setting each item's Checked copies the box state to all rows currently listed, including
    ''' rows added by a load still in progress.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        For Each lvi As ListViewItem In lvwSales.Items
            lvi.Checked = chkAll.Checked
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' Switching to all dates reloads without the range, discarding any checks the user had
        ' made.
        Show_BroadCast()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Show_BroadCast()
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        Show_BroadCast()
    End Sub
End Class
