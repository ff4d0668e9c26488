''' <summary>
''' Re-authenticates the signed-in user after a lost session: the user ID is prefilled and locked,
''' and clicking login (or pressing Enter in the password box) first rebuilds the database
''' connection and shared global objects, then checks the password against the active account
''' record. Each connect, permission setup, success and failure step writes an entry through
''' Save_Log_Login using the shared CurrentTask with menu "99" and task "999". On success the dialog
''' closes with OK, and the GroupID and UserID properties expose the account's values. Three failed
''' attempts end the process, and Cancel offers to exit the application.
''' </summary>
Public Class frmLogin_ReConnection
    Private _GroupID As String
    Private _UserID As String

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' Static keeps the failure count across clicks on this form instance instead of resetting
        ' it on each click.
        Static count_login_error As Integer
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Login_Database runs on every click, so each attempt opens a fresh connection before
            ' the password is checked; if connecting fails, nothing is logged here and the counter
            ' is untouched.
            If Login_Database() = True Then
                If Login_User(txtUserID.Text, txtPassword.Text) = True Then
                    CurrentTask.MainMenu = "99"
                    CurrentTask.TaskID = "999"
                    CurrentTask.ScreenName = "Login Success(Re)"
                    CurrentTask.ChangeData = ""
                    Save_Log_Login(txtUserID.Text, CurrentTask, "", "Login Success(Re)", 1, 0, 0, 0, 0)
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    CurrentTask.MainMenu = "99"
                    CurrentTask.TaskID = "999"
                    CurrentTask.ScreenName = "Login Failed(Re)"
                    CurrentTask.ChangeData = ""
                    Save_Log_Login(txtUserID.Text, CurrentTask, "", "Login Failed(Re)", 1, 0, 0, 0, 0)
                    count_login_error = count_login_error + 1
                    ' For example, on the third failed click the count goes from 2 to 3, is reset
                    ' to 0, and End stops the whole process rather than returning a result to the
                    ' caller.
                    If count_login_error >= 3 Then
                        count_login_error = 0
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        End
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLogin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs after success, failure or an exception, so the wait cursor never stays on.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public ReadOnly Property GroupID() As String
        Get
            Return Me._GroupID
        End Get
    End Property
    Friend ReadOnly Property UserID() As String
        Get
            Return Me._UserID
        End Get
    End Property


    Private Function Login_User(ByVal iUserID As String, ByVal iPassword As String) As Boolean
        Dim _objUserAccount As New UserAccount
        Dim Vpwd_exp As Boolean = False
        Try
            ' Login_Account is shared state outside this form, so the fetched record stays
            ' available to other code after this method returns.
            Login_Account = _objUserAccount.Get_UserAccount_Active(iUserID)
            With Login_Account
                If .IsRecord = True Then
                    ' Expiry is checked only when PwdNeverExpired is not 1; an expired password
                    ' returns False before any comparison and leaves _GroupID and _UserID
                    ' unchanged.
                    If .PwdNeverExpired <> 1 Then
                        'Check password expire
                        If CurrentDate > .DateExpired Then Vpwd_exp = True
                    End If
                    If Vpwd_exp = True Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The password has been expired. Please change the password."), "Login", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        Return False
                    End If

                    If .Password.Trim = "" Then
                        If .Password.Trim = iPassword.Trim Then
                            Login_User = True
                        Else
                            Login_User = False
                        End If
                    Else
                        ' The typed password is verified against the stored hash value using the
                        ' MD5 option of SimpleHash.
                        Login_User = SimpleHash.VerifyHash(iPassword, SimpleHash.Algorithm.MD5, mDeclaration.Login_Account.Password)
                    End If
                    ' The identity fields are set only on a match; the caller reads them through
                    ' the properties after the dialog returns OK.
                    If Login_User = True Then
                        _GroupID = .GroupID
                        _UserID = .UserID
                    Else
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Login", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    ' With no active record, both IDs are cleared so the properties return empty
                    ' strings.
                    Login_User = False
                    _GroupID = ""
                    _UserID = ""
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Login", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            End With
        Catch ex As Exception
            ' An exception counts as a failed login, so the caller logs it and increments the
            ' failure count.
            Login_User = False
            MessageBox.Show(ex.Message, "Login_User", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Private Function Login_Database() As Boolean
        Try
            'Connect Database
            DBObj = New Database
            DBObj.Open_Connection()
            ' The helper objects are created only when the connection exists; the return value
            ' reports the same flag, so the caller skips the password check otherwise.
            If DBObj.Exist_Connection = True Then
                DBMObj = New DBM
                UserLOGObj = New UserLog()
                SysConfObj = New SysConf()
                CurrentTask.MainMenu = "99"
                CurrentTask.TaskID = "999"
                CurrentTask.ScreenName = "Connect Database(Re)"
                CurrentTask.ChangeData = ""
                Call Save_Log_Login(txtUserID.Text, CurrentTask, "", "Connect Database(Re)", 1, 0, 0, 0, 0)
                ' If permission verification fails, initial permissions are created and logged as
                ' a separate entry.
                If DBM.Verify_Permission = False Then
                    DBM.Initial_Permission()
                    CurrentTask.MainMenu = "99"
                    CurrentTask.TaskID = "999"
                    CurrentTask.ScreenName = "Create Permission(Re)"
                    CurrentTask.ChangeData = ""
                    Call Save_Log_Login(txtUserID.Text, CurrentTask, "", "Create Permission(Re)", 0, 1, 0, 0, 0)
                End If
            End If
            Return DBObj.Exist_Connection
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Login", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub frmLogin_ReConnection_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)
        ' Taken from the main window and disabled, so only the same user can reconnect.
        txtUserID.Text = FormMDIMain.UserID
        txtUserID.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' The default button is No; choosing No returns and leaves the dialog open.
            If MessageBox.Show("Do you want to exit the application?", "Exit Application", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If

            Application.Exit()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "menuExitProgram", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Also reached after an error message, so a failure in the prompt still exits the
        ' application.
        Application.Exit()

    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        ' Enter triggers login only while the button is enabled.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            If btnLogin.Enabled Then btnLogin.PerformClick()
        End If
    End Sub

End Class
