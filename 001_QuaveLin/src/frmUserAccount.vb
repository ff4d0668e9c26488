' Lists user accounts and lets the user add, edit or remove them within the rights of a permission
' group. On load the form sets CurrentTask from its own caption and writes an open-form log entry.
' It then fills the list and enables Add, Properties and Remove from the group's Created, Modified
' and Deleted permissions. Selecting a row stores its user ID and name in fields that the
' Properties and Remove buttons read. Every button action reloads the list in its Finally block,
' whether the action succeeded, was cancelled or failed.
Option Strict Off
Option Explicit On

Public Class frmUserAccount
    ''' <summary>
    ''' _GroupID is set only through the GroupID property, so it must be assigned before the form
    ''' loads. A value set through TaskID is overwritten on load by the ID taken from the caption.
    ''' </summary>
    Dim _GroupID, _TaskID As String
    Dim GroupPermissionObj As New GroupPermission
    ''' <summary>
    ''' Filled on load and handed unchanged to each frmUserProperty dialog as LoginGroupPermission,
    ''' so the dialog receives the same record that decided this form's buttons.
    ''' </summary>
    Dim rGroupPermission As GroupPermission.GroupPermissionRecord
    Dim _parent_menu As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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
    Friend WriteOnly Property Parent_Menu() As String
        Set(ByVal value As String)
            _parent_menu = value
        End Set
    End Property


    Private Sub frmUserList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call LanguageRM.Set_Language(Me)
        UserAccountObj.UserID_Employee = False
        Call Show_UserAccount()
        ' The caption's text before the first dot is the task ID, and its first character is the
        ' main menu. A caption "A01. User Accounts" gives TaskID "A01" and MainMenu "A";
        ' ScreenName keeps the full caption.
        Dim FormId() As String = Me.Text.Split(".")
        With CurrentTask
            .MainMenu = FormId(0).Substring(0, 1)
            .TaskID = FormId(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
            Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)
        End With

        ' This lookup must come after the assignment above, because it uses _TaskID as just
        ' derived from the caption. Any value other than Allow disables the matching button.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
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
    Dim dsUser As New DataSet
    Private Sub Show_UserAccount()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim dtrUser As DataRow
            Dim itmList As ListViewItem
            ' The list and the data set are rebuilt on every call, so repeated refreshes never
            ' duplicate rows.
            lvwUser.Items.Clear()
            dsUser = New DataSet
            UserAccountObj.Select_UserAccount_Show(dsUser, True)

            ' Column order is UserID, UserName, GroupName, Active. lvwUser_SelectedIndexChanged
            ' reads the name from sub-item 1, so changing this order means changing that handler
            ' too.
            For Each dtrUser In dsUser.Tables("UserAccount").Rows
                itmList = New ListViewItem
                itmList.Text = CV.String(dtrUser("UserID"))
                itmList.SubItems.Add(CV.String(dtrUser("UserName")))
                itmList.SubItems.Add(CV.String(dtrUser("GroupName")))
                ' Active shows "Yes" only when CV.Bit gives 1, and "No" for any other result.
                If CV.Bit(dtrUser("Active")) = 1 Then
                    itmList.SubItems.Add("Yes")
                Else
                    itmList.SubItems.Add("No")
                End If

                lvwUser.Items.Add(itmList)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Dim UserAccountObj As New UserAccount
    Dim EmployeeObj As New Employee
    Private Sub btnProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProperties.Click
        ' _UserID is empty until a row is selected, so this check stops the edit dialog from
        ' opening with no user; btnAdd passes an empty UserID to open the same dialog for a new
        ' user.
        If _UserID.Trim = "" Then
            Dim str As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "UserID", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Dim obj As frmUserProperty
        Try
            obj = New frmUserProperty
            obj.UserID = _UserID
            obj.LoginGroupPermission = rGroupPermission
            obj.ShowDialog()
            obj.Dispose()
            obj.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnProperties", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The list reloads whether the dialog saved, was cancelled or threw an error.
            Call Show_UserAccount()
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim obj As frmUserProperty
        Try
            obj = New frmUserProperty
            obj.UserID = ""
            obj.LoginGroupPermission = rGroupPermission
            obj.ShowDialog()
            obj.Dispose()
            obj.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnAdd", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call Show_UserAccount()
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim str As String
        ' Both the ID and the name of the selected row are required. The selection handler clears
        ' them together, so a list with no selection stops here.
        If _UserID.Trim = "" OrElse _UserName.Trim = "" Then
            str = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "UserID", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            str = "Do you want to delete the data?"
            ' Only an explicit No cancels the delete; the default button is Yes.
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(str), "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' The deletes run as a chain: the employee record is removed only if the account
            ' delete returns True, and the branch links only if the employee delete does. The
            ' result of Delete_EmpOfBranch is ignored.
            If UserAccountObj.Delete_UserAccount(_UserID) Then
                If EmployeeObj.Delete_Employee(_UserID) Then

                    Call EmployeeObj.Delete_EmpOfBranch(_UserID)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnRemove", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call Show_UserAccount()
        End Try
    End Sub

    Private Sub lvwUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUser.DoubleClick
        Try
            ' PerformClick raises Click only when the button can be selected, so a double-click
            ' cannot open the edit dialog while Properties is disabled for lack of Modified
            ' permission.
            btnProperties.PerformClick()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' These hold the current selection; lvwUser_SelectedIndexChanged sets them, and the Properties
    ''' and Remove handlers read them.
    ''' </summary>
    Dim _UserID As String = ""
    Dim _UserName As String = ""

    Private Sub lvwUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUser.SelectedIndexChanged
        Try

            Dim i As ListView.SelectedIndexCollection
            With lvwUser
                i = .SelectedIndices
            End With

            ' When several rows are selected, only the first one is used.
            If lvwUser.SelectedItems.Count > 0 Then
                _UserID = CV.String(lvwUser.SelectedItems(0).Text)
                _UserName = CV.String(lvwUser.SelectedItems(0).SubItems(1).Text)
            Else
                _UserID = ""
                _UserName = ""
            End If
        Catch ex As Exception
            ' Any failure while reading the row clears both fields, so the buttons see no
            ' selection instead of stale values.
            _UserID = ""
            _UserName = ""
        End Try
    End Sub
End Class
