''' <summary>
''' Creates or edits one user account through a dialog, together with a same-coded employee record
''' and that employee's branch assignments. Because Load reads them, the caller must set UserID and
''' LoginGroupPermission before the form is shown. Load fills the group list, then loads the account
''' and employee for _UserID, then lists every company branch and checks the ones already linked. OK
''' validates the screen, then saves the account, the employee and the branch links in that order
''' between BEGIN_TRANS and COMMIT_TRANS, and rolls back if any step returns False. IsModified
''' records edits from the check boxes, the numeric box and the branch list, and FormClosing uses it
''' to offer a save.
''' </summary>
Public Class frmUserProperty

    ''' <summary>
    ''' Permission record of the logged-in group. Load reads only its Created and Modified flags, so
    ''' it must be assigned before Load runs.
    ''' </summary>
    Private _LoginGroupPermission As GroupPermission.GroupPermissionRecord
    ''' <summary>
    ''' Account being edited. The uniqueness checks in btnOK_Click run only while it is empty, and
    ''' it is reset to empty after a successful save.
    ''' </summary>
    Private _UserID As String

    Private dsGroup As New DataSet
    Private dsBranch As New DataSet

    Private GroupAccountObj As New GroupAccount
    Private UserAccountObj As New UserAccount
    Private EmployeeObj As New Employee

    ''' <summary>
    ''' Filled by Show_UserAccount and written back by Save_Employee. Its IsRecord flag chooses
    ''' Edit_Employee or Add_Employee.
    ''' </summary>
    Private rEmployee As Employee.EmployeeRecord = Nothing
    ''' <summary>
    ''' Filled by Show_UserAccount. Its IsRecord flag decides whether the form behaves as edit (ID
    ''' locked, password optional) or as new (ID editable, password required).
    ''' </summary>
    Private rUserAccount As UserAccount.UserAccountRecord = Nothing

    Private _CompanyID As String = ""
    Private _BranchCode As String = ""
    ''' <summary>
    ''' Set True only by the handlers for the expiry check box, the active check box, the numeric
    ''' box and the branch list. It is cleared at the end of Load and after a successful save.
    ''' </summary>
    Private IsModified As Boolean

    Friend WriteOnly Property LoginGroupPermission() As GroupPermission.GroupPermissionRecord
        Set(ByVal Value As GroupPermission.GroupPermissionRecord)
            _LoginGroupPermission = Value
        End Set
    End Property
    Friend WriteOnly Property UserID() As String
        Set(ByVal Value As String)
            _UserID = Value
        End Set
    End Property

    ''' <summary>
    ''' With the exit-message option on and unsaved edits, Yes runs the full OK path. If IsModified
    ''' is still True afterwards, because validation or a save failed, the close is cancelled so the
    ''' edits stay on screen.
    ''' </summary>
    Private Sub frmUserProperty_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Use_Exit_Message_Approved And IsModified Then
            Dim msgStr As String = "Do you want to save the changes?"
            Select Case MessageAlert.Show_NoHeader(Get_Language_ExactData(msgStr), Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                Case Windows.Forms.DialogResult.Yes
                    btnOK.PerformClick()
                    If IsModified Then
                        e.Cancel = True
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Clear_Screen and the loaders set check boxes, the numeric value and list checks, which fire
    ''' the modify handlers. IsModified is therefore reset only after all of them have run.
    ''' </summary>
    Private Sub frmUserProperty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Clear_Screen()

        Call Set_Language(Me)

        GroupEmployee.Visible = False

        ' The group list is bound before the account is shown, so Show_UserAccount can select the
        ' stored GroupID by value.
        Call Show_GroupAccount()
        Call Show_UserAccount()
        Call Show_EmpOfBranch()

        With _LoginGroupPermission
            ' Saving is allowed when the logged-in group may either create or modify records.
            ' Otherwise OK stays disabled for both new and existing accounts.
            If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                btnOK.Enabled = True
            Else
                btnOK.Enabled = False
            End If
        End With

        IsModified = False

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Clear_Screen()
        txtUserID.Text = ""
        txtUserName.Text = ""
        txtPassword.Text = ""
        txtPasswordConfirm.Text = ""
        chbPwdNeverExpired.Checked = True
        chbActive.Checked = True
        ' A new account defaults to 7 days before the password expires. The box stays hidden while
        ' "never expires" is checked.
        nudNumDate.Value = 7
        nudNumDate.Visible = False

        cboGroupAccount.SelectedIndex = -1

        txtUserID.ReadOnly = False
        txtUserID.Focus()
    End Sub

    ''' <summary>
    ''' Rebinds the group combo to a fresh DataSet on every call. DisplayMember and ValueMember are
    ''' set before DataSource so that the GroupName and GroupID columns take effect on binding.
    ''' </summary>
    Private Sub Show_GroupAccount()
        Try
            dsGroup = New DataSet
            Call GroupAccountObj.Select_GroupAccount_Show(dsGroup, 1)

            With cboGroupAccount
                .DisplayMember = "GroupName"
                .ValueMember = "GroupID"
                .DataSource = dsGroup.Tables("GroupAccount").DefaultView
                ' Moving to -1 and then to 0 forces a selection change onto the first row.
                ' btnOK_Click rejects index 0, so the first row can never be saved as a group.
                .SelectedIndex = -1
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up both the account and the employee by _UserID. A found account fills the fields,
    ''' locks the ID, hides the verify button and disables the employee group. Otherwise the fields
    ''' get new-user defaults. The password boxes are always blanked, so the stored hash is never
    ''' shown.
    ''' </summary>
    Private Sub Show_UserAccount()
        Cursor.Current = Cursors.WaitCursor
        Try
            rUserAccount = UserAccountObj.Get_UserAccount(_UserID)
            rEmployee = EmployeeObj.Get_Employee(_UserID)
            With rUserAccount
                If .IsRecord Then
                    txtUserID.Text = _UserID
                    txtUserName.Text = .UserName
                    txtPassword.Text = ""
                    txtPasswordConfirm.Text = ""
                    If .PwdNeverExpired = 1 Then
                        chbPwdNeverExpired.Checked = True
                        nudNumDate.Visible = False
                    Else
                        chbPwdNeverExpired.Checked = False
                        nudNumDate.Visible = True
                    End If
                    ' NumericUpDown raises an exception if NumExpired lies outside its Minimum and
                    ' Maximum. The Catch below then reports it, and the remaining fields are not
                    ' filled.
                    nudNumDate.Value = .NumExpired
                    If .Active = 1 Then
                        chbActive.Checked = True
                    Else
                        chbActive.Checked = False
                    End If

                    cboGroupAccount.SelectedValue = .GroupID

                    ' The stored employee code is shown and its name is looked up separately.
                    ' Save_UserAccount writes EmpCode back as empty regardless of this box.
                    txtEmpCode.Text = .EmpCode
                    txtEmpName.Text = EmployeeObj.Get_EmployeeName(.EmpCode)

                    GroupEmployee.Enabled = False

                    txtUserID.ReadOnly = True
                    btnVerifyUserID.Visible = False
                Else
                    txtUserID.Text = ""
                    txtUserName.Text = ""
                    txtPassword.Text = ""
                    txtPasswordConfirm.Text = ""

                    chbPwdNeverExpired.Checked = True
                    chbActive.Checked = True
                    nudNumDate.Visible = False
                    nudNumDate.Value = 7

                    cboGroupAccount.SelectedIndex = 0

                    txtEmpCode.Text = ""
                    txtEmpName.Text = ""

                    GroupEmployee.Enabled = True

                    txtUserID.ReadOnly = False
                    btnVerifyUserID.Visible = True
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default

            ' Runs even after an error, putting focus on the first editable field: the name for an
            ' existing account, the ID for a new one.
            If txtUserID.ReadOnly Then
                txtUserName.Focus()
            Else
                txtUserID.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Adds one list row per row of the EmpOfBranch table. A row is checked when its EmpCode is
    ''' non-empty, meaning the branch is already linked to this user. The column order matters: text
    ''' is CompanyName, then BranchName, then CompanyID at subitem 2 and BranchCode at subitem 3,
    ''' which Save_EmpOfBranch reads back by index.
    ''' </summary>
    Private Sub Show_EmpOfBranch()
        Dim lvItem As ListViewItem

        Try
            lsvBranch.Items.Clear()

            dsBranch = New DataSet
            EmployeeObj.Select_EmpOfBranch(dsBranch, _UserID)

            For Each dRow As DataRow In dsBranch.Tables("EmpOfBranch").Rows
                lvItem = New ListViewItem
                With lvItem
                    If CV.String(dRow.Item("EmpCode")) <> "" Then
                        .Checked = True
                    Else
                        .Checked = False
                    End If
                    .Text = CV.String(dRow.Item("CompanyName"))
                    .SubItems.Add(CV.String(dRow.Item("BranchName")))
                    .SubItems.Add(CV.String(dRow.Item("CompanyID")))
                    .SubItems.Add(CV.String(dRow.Item("BranchCode")))
                End With
                lsvBranch.Items.Add(lvItem)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_EmpOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the screen into rUserAccount and saves it. For an existing account, a blank password
    ''' leaves the stored hash unchanged. A new account always gets a hash. Each freshly computed
    ''' hash is immediately checked with VerifyHash against the same text, and a mismatch stops the
    ''' save before anything is written.
    ''' </summary>
    Private Function Save_UserAccount() As Boolean
        Try
            With rUserAccount
                .UserID = txtUserID.Text
                .UserName = txtUserName.Text

                If .IsRecord Then
                    If txtPassword.Text.Trim <> "" Then
                        .Password = SimpleHash.ComputeHash(txtPassword.Text, SimpleHash.Algorithm.MD5, SimpleHash.LANRERO_BYTE)
                        If SimpleHash.VerifyHash(txtPassword.Text, SimpleHash.Algorithm.MD5, .Password) = False Then
                            Dim msgstring As String = "Invalid password."
                            MessageAlert.Show_NoHeader(Get_Language(msgstring), "Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Return False
                        End If
                    End If
                Else
                    .Password = SimpleHash.ComputeHash(txtPassword.Text, SimpleHash.Algorithm.MD5, SimpleHash.LANRERO_BYTE)
                    If SimpleHash.VerifyHash(txtPassword.Text, SimpleHash.Algorithm.MD5, .Password) = False Then
                        Dim msgstring As String = "Invalid password."
                        MessageAlert.Show_NoHeader(Get_Language(msgstring), "Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Return False
                    End If
                End If

                ' With no expiry, the day count is 0 and the date empty. Otherwise, for example,
                ' 30 days gives NumExpired 30 and DateExpired equal to today plus 30 days,
                ' formatted by CV.StringDateEN.
                If chbPwdNeverExpired.Checked Then
                    .PwdNeverExpired = 1
                    .NumExpired = 0
                    .DateExpired = ""
                Else
                    .PwdNeverExpired = 0
                    .NumExpired = CType(nudNumDate.Value, Int16)
                    .DateExpired = CV.StringDateEN(Today.AddDays(.NumExpired))
                End If
                If chbActive.Checked Then
                    .Active = 1
                Else
                    .Active = 0
                End If
                ' GroupID is only overwritten when the combo shows text. btnOK_Click has already
                ' rejected a blank combo and index 0.
                If cboGroupAccount.Text.Trim <> "" Then
                    .GroupID = cboGroupAccount.SelectedValue.ToString
                End If

                .EmpCode = ""

                ' Returns the data layer's result. btnOK_Click only goes on to Save_Employee when
                ' this is True.
                Save_UserAccount = UserAccountObj.Save_UserAccount(rUserAccount)
            End With

        Catch ex As Exception
            Save_UserAccount = False
            MessageBox.Show(ex.Message, "Save_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes an employee whose code and name are the user ID and user name, with status N and
    ''' position OTHER, and blanks every other field. CheckingAndSavePosition("OTHER") is called
    ''' first, outside the Try, so its exceptions are not caught here. The returned flag comes
    ''' straight from Edit_Employee or Add_Employee.
    ''' </summary>
    Private Function Save_Employee() As Boolean
        EmployeeObj.CheckingAndSavePosition("OTHER")

        Try
            With rEmployee
                .EmpCode = txtUserID.Text
                .EmpName = txtUserName.Text
                .EmpStatus = "N"
                .PositionCode = "OTHER"
                .ManagerNo = ""
                .CompanyID = ""
                .BranchCode = ""
                .PersonelID = ""
                .Address1 = ""
                .Address2 = ""
                .Tumbol = ""
                .AmphurCode = ""
                .ProvCode = ""
                .Postcode = ""
                .Phone = ""
                .Email = ""
                .Contact1 = ""
                .Contact2 = ""
                .BirthDay = ""

                If rEmployee.IsRecord Then
                    Return EmployeeObj.Edit_Employee(rEmployee)
                Else
                    Return EmployeeObj.Add_Employee(rEmployee)
                End If

            End With
        Catch ex As Exception
            Save_Employee = False
            MessageBox.Show(ex.Message, "Save_Employee", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Deletes all branch links for the employee, then inserts one link per checked list row. A
    ''' single record is reused, changing only CompanyID and BranchCode each time. It must run after
    ''' Save_Employee, because EmpCode is taken from rEmployee. With no rows checked it returns True
    ''' after the delete. It stops at the first failed insert and returns False, so the caller rolls
    ''' back.
    ''' </summary>
    Private Function Save_EmpOfBranch() As Boolean
        Save_EmpOfBranch = True

        Dim rEmpOfBranch As New Employee.EmpOfBranchRecord

        Try
            With rEmpOfBranch
                .IsRecord = False
                .EmpCode = rEmployee.EmpCode

                EmployeeObj.Delete_EmpOfBranch(.EmpCode)

                For Each lvItem As ListViewItem In lsvBranch.Items
                    If lvItem.Checked Then
                        .CompanyID = CV.String(lvItem.SubItems(2).Text)
                        .BranchCode = CV.String(lvItem.SubItems(3).Text)

                        Save_EmpOfBranch = EmployeeObj.Save_EmpOfBranch(rEmpOfBranch)

                        If Save_EmpOfBranch = False Then
                            Exit For
                        End If
                    End If
                Next
            End With
        Catch ex As Exception
            Save_EmpOfBranch = False
            MessageBox.Show(ex.Message, "Save_EmpOfBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True on the first checked branch row and False for an empty or all-unchecked list.
    ''' </summary>
    Private Function Exist_Selectd_Branch() As Boolean
        Exist_Selectd_Branch = False

        Try
            For Each lvItem As ListViewItem In lsvBranch.Items
                If lvItem.Checked Then
                    Exist_Selectd_Branch = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            Exist_Selectd_Branch = False
            MessageBox.Show(ex.Message, "Exist_Selectd_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Validation runs in this order: ID and name present; password rules; matching confirmation; a
    ''' group other than index 0; for a new user, an ID not already used by an employee or account;
    ''' and at least one branch. Each failure shows a message and returns before the transaction
    ''' starts. For an existing account a blank password is allowed. A new account needs both boxes
    ''' filled.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtUserID.Text.Trim = "" OrElse txtUserName.Text.Trim = "" Then
            Dim msgStr As String = "Invalid user account."
            MessageAlert.Show_NoHeader(Get_Language(msgStr), "UserID", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return
        Else
            If rUserAccount.IsRecord Then
                If txtPassword.Text.Trim <> "" Then
                    If txtPassword.Text.Trim <> txtPasswordConfirm.Text.Trim Then
                        Dim msgStr As String = "Invalid password."
                        MessageAlert.Show_NoHeader(Get_Language(msgStr), "Confirm Password", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Return
                    End If
                End If
            Else
                If txtPassword.Text.Trim = "" OrElse txtPasswordConfirm.Text.Trim = "" Then
                    Dim msgStr As String = "Invalid password."
                    MessageAlert.Show_NoHeader(Get_Language(msgStr), "Password", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Return
                End If
            End If

            ' Applies to both cases. Blank password and confirmation pass here for an existing
            ' account, because both trim to the same empty string.
            If txtPassword.Text.Trim <> txtPasswordConfirm.Text.Trim Then
                Dim msgStr As String = "Invalid password."
                MessageAlert.Show_NoHeader(Get_Language(msgStr), "Confirm Password", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return
            End If

            If cboGroupAccount.Text.Trim = "" OrElse cboGroupAccount.SelectedIndex = 0 Then
                Dim msgStr As String = "Invalid group account."
                MessageAlert.Show_NoHeader(Get_Language(msgStr), "GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return
            End If

            ' Checked only while creating (_UserID empty). An existing account keeps its locked ID
            ' and skips both lookups.
            If _UserID = "" AndAlso EmployeeObj.Exist_Employee(txtUserID.Text) Then
                Dim msgStr As String = "The user ID has been used."
                MessageAlert.Show_NoHeader(Get_Language(msgStr), "Exist Employee", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtUserID.Focus()
                txtUserID.SelectAll()
                Return
            End If

            If _UserID = "" AndAlso Not UserAccountObj.Verify_UserID(txtUserID.Text) Then
                Dim msgStr As String = "The user ID has been used."
                MessageAlert.Show_NoHeader(Get_Language(msgStr), "Verify UserID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtUserID.Focus()
                txtUserID.SelectAll()
                Return
            End If

            If Not Exist_Selectd_Branch() Then
                Dim msgStr As String = "Invalid branch.."
                MessageAlert.Show_NoHeader(Get_Language(msgStr), "Branch", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return
            End If

            Cursor.Current = Cursors.WaitCursor

            ' The three saves run in sequence, each only if the previous one returned True. Any
            ' False result or any exception leads to ROLLBACK_TRANS, and COMMIT_TRANS is reached
            ' only when all three succeed.
            UserAccountObj.BEGIN_TRANS()
            Try
                Dim check As Boolean = Save_UserAccount()
                If check Then
                    check = Save_Employee()
                    If check Then
                        check = Save_EmpOfBranch()
                    End If
                End If

                If check Then
                    UserAccountObj.COMMIT_TRANS()

                    Dim msgStr As String = "The user account has been successfully saved."
                    MessageAlert.Show_NoHeader(Get_Language(msgStr), "SaveUserAccount", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                    ' After the commit the form is reset to the empty new-user state, and
                    ' IsModified is cleared. This stops FormClosing from prompting again when the
                    ' form closes with DialogResult OK.
                    _UserID = ""
                    Clear_Screen()
                    Call Show_UserAccount()
                    Call Show_EmpOfBranch()

                    IsModified = False
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    UserAccountObj.ROLLBACK_TRANS()
                End If

            Catch ex As Exception
                UserAccountObj.ROLLBACK_TRANS()
                MessageBox.Show(ex.Message, "btnOK", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets Cancel and closes. FormClosing may still offer to save if IsModified is True.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnNewPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewPassword.Click

    End Sub

    ''' <summary>
    ''' The day count is only relevant when the password can expire, so the box is shown exactly
    ''' when "never expires" is unchecked.
    ''' </summary>
    Private Sub chbPwdNeverExpired_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbPwdNeverExpired.CheckedChanged
        Try
            nudNumDate.Visible = Not chbPwdNeverExpired.Checked
            IsModified = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the employee picker with PositionLevel -1 and ForUserAccount True. On OK it shows the
    ''' chosen code, and it looks up the name only when the code is non-blank. Only txtEmpCode and
    ''' txtEmpName change here.
    ''' </summary>
    Private Sub btnBrowseEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseEmp.Click
        Try
            Dim frm As New frmSelectEmployee
            frm.PositionLevel = -1
            frm.ForUserAccount = True
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtEmpCode.Text = frm.EmployeeCode
                If txtEmpCode.Text.Trim <> "" Then
                    txtEmpName.Text = EmployeeObj.Get_EmployeeName(txtEmpCode.Text)
                End If
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnBrowseEmp", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter is turned into Tab, so pressing Enter moves focus to the next control in tab order.
    ''' The user name and both password boxes below do the same.
    ''' </summary>
    Private Sub txtUserID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserID.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtUserID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserID.TextChanged

    End Sub

    Private Sub txtUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged

    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged

    End Sub

    Private Sub txtPasswordConfirm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPasswordConfirm.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    Private Sub txtPasswordConfirm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPasswordConfirm.TextChanged

    End Sub

    ''' <summary>
    ''' Does nothing for a blank ID. An ID already used as an employee code is rejected and
    ''' reselected. Otherwise Verify_UserID decides the outcome: True moves focus on to the user
    ''' name, False returns focus to the ID with its text selected.
    ''' </summary>
    Private Sub btnVerifyUserID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerifyUserID.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            If txtUserID.Text.Trim = "" Then
                Exit Sub
            End If

            If EmployeeObj.Exist_Employee(txtUserID.Text) Then
                Dim msgStr As String = "The user ID has been used."
                MessageAlert.Show_NoHeader(Get_Language(msgStr), "Exist Employee", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtUserID.Focus()
                txtUserID.SelectAll()
                Exit Sub
            End If

            If UserAccountObj.Verify_UserID(txtUserID.Text) Then
                Dim msgStr As String = "The user ID has been used."
                MessageAlert.Show_NoHeader(Get_Language(msgStr), "Verify UserID", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                txtUserName.Focus()
                txtUserName.SelectAll()
            Else
                Dim msgStr As String = "The user ID has been used."
                MessageAlert.Show_NoHeader(Get_Language(msgStr), "Verify UserID", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtUserID.Focus()
                txtUserID.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnVerifyUserID", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Also fires while Show_EmpOfBranch adds pre-checked rows during Load, which is why Load
    ''' clears IsModified afterwards.
    ''' </summary>
    Private Sub lsvBranch_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lsvBranch.ItemChecked
        IsModified = True
    End Sub

    Private Sub chbActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbActive.CheckedChanged
        IsModified = True
    End Sub

    ''' <summary>
    ''' Also fires when Clear_Screen or Show_UserAccount set the value, so only changes made after
    ''' Load count as edits.
    ''' </summary>
    Private Sub nudNumDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudNumDate.ValueChanged
        IsModified = True
    End Sub

End Class
