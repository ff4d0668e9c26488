Imports System.Data.Odbc
Imports System.Diagnostics
Imports System.Reflection

''' <summary>
''' System setting and security (menus 9 and Z): the configuration screen, the document formats,
''' groups with their task permissions, user accounts and their passwords, and the registration
''' screen, each through its own buttons against the database that DatabaseFixture makes.
''' </summary>
<Collection("Database")>
Public Class SystemTests

    ''' <summary>Makes a group through the group screen: every task allowed but those in denied.</summary>
    Private Shared Function New_Group(ByVal name As String, ByVal ParamArray denied() As String) As String
        ' The login permission record handed to the form sets only Created and Modified to 1;
        ' every other field keeps its default.
        Dim perm As New GroupPermission.GroupPermissionRecord With {.Created = 1, .Modified = 1}
        ' An empty GroupID is how this helper asks for a new group; the ID the save assigns is
        ' read back from txtGroupID afterwards.
        Dim frm As New frmTaskProgram With {.GroupID = "", .LoginGroupPermission = perm}
        frm.Show()
        frm.txtGroupName.Text = name
        ' Nodes are only ever unchecked here, never checked, so each task not named in denied
        ' keeps the check the form gave it when it loaded.
        For Each tree As TreeView In {frm.treeMaster, frm.treeSetting, frm.treeSystem}
            For Each n As TreeNode In All_Nodes(tree.Nodes)
                ' The task ID is the part of the node's Tag before the first "|", so a Tag of
                ' "932|x" matches a denied "932"; every node must carry a Tag because ToString is
                ' called on it.
                If Array.IndexOf(denied, n.Tag.ToString().Split("|"c)(0)) >= 0 Then n.Checked = False
            Next
        Next
        Click(frm.btnSave)
        ' The new ID is read before Dispose, while the form's controls still exist.
        Dim id As String = frm.txtGroupID.Text
        frm.Dispose()
        Return id
    End Function

    ''' <summary>
    ''' Walks depth-first and puts each parent before its children: A with child B, which has child
    ''' C, gives A, B, C. An empty collection gives an empty list.
    ''' </summary>
    Private Shared Function All_Nodes(ByVal nodes As TreeNodeCollection) As List(Of TreeNode)
        Dim list As New List(Of TreeNode)
        For Each n As TreeNode In nodes
            list.Add(n)
            list.AddRange(All_Nodes(n.Nodes))
        Next
        Return list
    End Function

    ''' <summary>Makes or changes a user through the user screen; returns its message boxes' texts.</summary>
    Private Shared Function Save_User(ByVal existingID As String, ByVal userID As String, ByVal groupID As String, ByVal password As String, ByVal confirm As String) As List(Of String)
        ' Every message box shown while the collector is open is caught here, and its texts are
        ' what the helper returns.
        Using boxes As New MessageBoxes
            Dim perm As New GroupPermission.GroupPermissionRecord With {.Created = 1, .Modified = 1}
            ' An empty existingID opens the form for a new user; any other value opens that user.
            Dim frm As New frmUserProperty With {.UserID = existingID, .LoginGroupPermission = perm}
            frm.Show()
            ' For an existing user only the two password boxes are filled, so its ID, name and
            ' group stay as the form loaded them.
            If existingID = "" Then
                frm.txtUserID.Text = userID
                frm.txtUserName.Text = userID
                ' The group is chosen by value, so groupID must be one the combo box lists.
                frm.cboGroupAccount.SelectedValue = groupID
            End If
            frm.txtPassword.Text = password
            frm.txtPasswordConfirm.Text = confirm
            ' Every branch the form lists is checked before the save.
            For Each item As ListViewItem In frm.lsvBranch.Items
                item.Checked = True
            Next
            Click(frm.btnOK)
            frm.Dispose()
            ' The texts are taken inside the Using, before the collector is disposed.
            Return boxes.Texts
        End Using
    End Function

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so this runs before every test: company, branch
    ''' and running numbers are reset to the single company C1 with the branch B1.
    ''' </summary>
    Public Sub New()
        Exec("DELETE FROM Company") : Exec("DELETE FROM Branch") : Exec("DELETE FROM RunningNumber")
        Exec("INSERT INTO Company (CompanyID, CompanyName) VALUES ('C1', 'Company One')")
        Exec("INSERT INTO Branch (BranchCode, BranchName, CompanyID) VALUES ('B1', 'Branch One', 'C1')")
        LANRERO.Current_LANRERO_Server = ""
        ' As the program does: the screens open after a login, which connects.
        Using boxes As New MessageBoxes
            ' The group and user IDs from this login are put on the shared FormMDIMain for the
            ' screens the tests open later.
            Dim frm As frmLogin = Login("admin", "admin")
            FormMDIMain = New frmMDIMain With {.GroupID = frm.GroupID, .UserID = frm.UserID}
        End Using
    End Sub

    <Fact>
    Public Sub Configuration_is_saved_and_read_back()
        Using boxes As New MessageBoxes
            ' TaskID "91" matches the "91." at the start of the screen's title; each screen in
            ' these tests gets GroupID, TaskID and Text together.
            Dim frm As New frmSysConfig With {.GroupID = "ADMIN", .TaskID = "91", .Text = "91.System Configuration"}
            frm.Show()
            frm.txtTaxRate.Text = "9"
            frm.txtSaftyFactor.Text = "2"
            frm.chbUseOnlineTracking.Checked = True
            Click(frm.btnSave)
            frm.Dispose()
            Assert.Contains(boxes.Texts, Function(t) t.Contains("The configuration has been successfully updated."))

            ' A second, fresh form has to load its values again, so a match shows the values were
            ' stored, not kept from the first form.
            Dim again As New frmSysConfig With {.GroupID = "ADMIN", .TaskID = "91", .Text = "91.System Configuration"}
            again.Show()
            ' CDbl compares the tax rate as a number, so a displayed "9" and "9.00" both pass.
            Assert.Equal(9.0, CDbl(again.txtTaxRate.Text))
            Assert.True(again.chbUseOnlineTracking.Checked)
            again.Dispose()
        End Using
    End Sub

    ''' <summary>A new install's configuration saved twice without reopening: one row, both saves done.</summary>
    <Fact>
    Public Sub Configuration_saved_twice_keeps_one_row()
        ' Emptying both tables gives the state of a new install. The first save starts from that
        ' empty state, and the second save on the same open form must not add a second row.
        Exec("DELETE FROM SysConf") : Exec("DELETE FROM SystemConf")
        Using boxes As New MessageBoxes
            Dim frm As New frmSysConfig With {.GroupID = "ADMIN", .TaskID = "91", .Text = "91.System Configuration"}
            frm.Show()
            frm.radioIV.Checked = True
            frm.txtTaxRate.Text = "7"
            frm.txtSaftyFactor.Text = "1"
            Click(frm.btnSave)
            Click(frm.btnSave)
            frm.Dispose()
            ' Both clicks must report success, and the count below must still be one row.
            Assert.Equal(2, boxes.Texts.Where(Function(t) t.Contains("The configuration has been successfully updated.")).Count)
        End Using
        ' Scalar gives its result as text, so the count is compared with "1".
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM SysConf"))
    End Sub

    ''' <summary>A cleared tax rate is answered with a message, not an unhandled exception.</summary>
    <Fact>
    Public Sub Configuration_with_a_cleared_tax_rate_is_not_saved()
        Using boxes As New MessageBoxes
            Dim frm As New frmSysConfig With {.GroupID = "ADMIN", .TaskID = "91", .Text = "91.System Configuration"}
            frm.Show()
            ' With the tax rate empty, the test needs some message to appear and no success
            ' message among them.
            frm.txtTaxRate.Text = ""
            Click(frm.btnSave)
            frm.Dispose()
            Assert.NotEmpty(boxes.Texts)
            Assert.DoesNotContain(boxes.Texts, Function(t) t.Contains("successfully updated"))
        End Using
    End Sub

    <Fact>
    Public Sub Document_format_gives_the_next_number()
        ' One DocNumber serves both formats; each GenDocNo call below comes after its format has
        ' been saved.
        Dim docNo As New DocNumber
        For Each fmt As String In {"INV-00000", "IV000000"}
            Using boxes As New MessageBoxes
                Dim frm As New frmMaintainRunning With {.GroupID = "ADMIN", .TaskID = "92", .Text = "92.Back Office Document Format"}
                frm.Show()
                ' B1 is the only branch the constructor inserts.
                frm.cboBranch.SelectedValue = "B1"
                frm.txtInvoiceFormat.Text = fmt
                Click(frm.btnSave)
                frm.Dispose()
                Assert.Contains(boxes.Texts, Function(t) t.Contains("The data have been successfully saved."))
            End Using
            ' The expected number is the format with its last character replaced by "1":
            ' "INV-00000" gives "INV-00001" and "IV000000" gives "IV000001". The running numbers
            ' start empty for each test.
            Assert.Equal(fmt.Substring(0, fmt.Length - 1) & "1", docNo.GenDocNo("B1", DocNumber.TransactionType.CreateInvoice, True, 1))
        Next
    End Sub

    <Fact>
    Public Sub Denied_task_is_disabled_at_the_users_next_login()
        Dim groupID As String
        Using boxes As New MessageBoxes
            ' Tasks "13" and "932" are denied; the checks at the end show that "11" and "931" stay
            ' viewed.
            groupID = New_Group("Clerks", "13", "932")
            Assert.Contains(boxes.Texts, Function(t) t.Contains("The group has been successfully updated."))
        End Using
        ' The texts from this save are not checked; the login below shows that the user was saved
        ' with the group.
        Save_User("", "clerk", groupID, "pw1", "pw1")

        Using boxes As New MessageBoxes
            Dim frmLogin As frmLogin = Login("clerk", "pw1")
            Assert.Equal(DialogResult.OK, frmLogin.DialogResult)
            Dim main As New frmMDIMain With {.GroupID = frmLogin.GroupID, .UserID = frmLogin.UserID}
            main.Show()
            ' Both menus must be disabled for the clerk's group.
            Assert.False(main.menuBranch.Enabled)
            Assert.False(main.menuUserAccount.Enabled)
            main.Dispose()
        End Using
        ' The rows the main window applies: the denied menus are not viewed, the others are.
        ' (The registration lock, in force here, disables the main menus around them all.)
        Dim perm As New GroupPermission
        ' CInt compares Viewed as a number, whatever type the record stores it in.
        Assert.Equal(0, CInt(perm.Get_GroupPermission(groupID, "13").Viewed))
        Assert.Equal(0, CInt(perm.Get_GroupPermission(groupID, "932").Viewed))
        Assert.Equal(1, CInt(perm.Get_GroupPermission(groupID, "11").Viewed))
        Assert.Equal(1, CInt(perm.Get_GroupPermission(groupID, "931").Viewed))
    End Sub

    <Fact>
    Public Sub Changed_password_refuses_the_old_one()
        ' The second call passes an existing ID, so it changes only the password of "seller".
        Save_User("", "seller", "ADMIN", "old1", "old1")
        Dim texts = Save_User("seller", "seller", "ADMIN", "new2", "new2")
        Assert.Contains(texts, Function(t) t.Contains("The user account has been successfully saved."))
        Using boxes As New MessageBoxes
            ' A refused login leaves DialogResult other than OK; both logins run inside one
            ' collector, so their message boxes are caught and not shown.
            Assert.NotEqual(DialogResult.OK, Login("seller", "old1").DialogResult)
            Assert.Equal(DialogResult.OK, Login("seller", "new2").DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub Unconfirmed_password_is_not_saved()
        Save_User("", "buyer", "ADMIN", "one1", "one1")
        ' "tow2" differs from "two2", so the confirmation fails; the login with "one1" below shows
        ' that nothing was changed.
        Dim texts = Save_User("buyer", "buyer", "ADMIN", "two2", "tow2")
        Assert.Contains(texts, Function(t) t.Contains("Invalid password."))
        Using boxes As New MessageBoxes
            Assert.Equal(DialogResult.OK, Login("buyer", "one1").DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub New_user_needs_a_password()
        ' The password and its confirmation match but are empty, and the save is still refused.
        Dim texts = Save_User("", "nopass", "ADMIN", "", "")
        Assert.Contains(texts, Function(t) t.Contains("Invalid password."))
        Using boxes As New MessageBoxes
            Assert.NotEqual(DialogResult.OK, Login("nopass", "").DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub Expired_password_is_refused()
        Save_User("", "late", "ADMIN", "pw9", "pw9")
        ' PwdNeverExpired = 0 makes DateExpired count, and it is set to a date already past.
        Exec("UPDATE UserAccount SET PwdNeverExpired = 0, DateExpired = '2000/01/01' WHERE UserID = 'late'")
        Using boxes As New MessageBoxes
            Assert.NotEqual(DialogResult.OK, Login("late", "pw9").DialogResult)
            Assert.Contains(boxes.Texts, Function(t) t.Contains("The password has been expired."))
        End Using
    End Sub

    <Fact>
    Public Sub Group_without_create_right_cannot_add_groups()
        Dim groupID As String
        Using boxes As New MessageBoxes
            ' The group is made with nothing denied; only its Created right on task 931 is then
            ' cleared directly in the table.
            groupID = New_Group("Viewers")
        End Using
        Exec("UPDATE GroupPermission SET Created = 0 WHERE GroupID = '" & groupID & "' AND MenuID = '931'")
        Dim frm As New frmGroupAccount With {.LoginGroupID = groupID, .TaskID = "931", .Text = "931.Group Account"}
        frm.Show()
        ' Without the create right, Add is disabled while Properties stays enabled.
        Assert.False(frm.btnAdd.Enabled)
        Assert.True(frm.btnProperties.Enabled)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PC_Information_shows_this_machine()
        Using boxes As New MessageBoxes
            ' The private handler is found by name with Instance and NonPublic and invoked with
            ' the menu item as sender, as a click would.
            Dim main As New frmMDIMain With {.GroupID = "ADMIN", .UserID = "admin"}
            ' The menu item's handler, as its click runs it.
            GetType(frmMDIMain).GetMethod("menuPCInformation_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, {main.menuPCInformation, EventArgs.Empty})
            ' The shown text must name this machine as the environment reports it.
            Assert.Contains(boxes.Texts, Function(t) t.Contains("PC Name : " & Environment.MachineName))
            main.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' A lost connection: the next read opens the reconnect login (DataModule.Re_Connect_Login),
    ''' the logged-in user gives the password again, and the read goes on. The password is given
    ''' once the form's Load has locked the user ID to the logged-in user: a tick can come while
    ''' the Load still runs, and a login then would be without a user.
    ''' </summary>
    <Fact>
    Public Sub Closed_connection_logs_in_again_and_reads_on()
        ' Closing the shared connection makes the next read go through the reconnect path.
        Call New Database().Close_Connection()
        Dim asked As Integer = 0
        ' A WinForms Timer ticks on the UI thread only while a message loop runs. The modal
        ' dialog's own loop runs it, so the handler can answer the dialog while the read below
        ' waits inside it.
        Using boxes As New MessageBoxes, reconnect As New Timer With {.Interval = 100}
            AddHandler reconnect.Tick,
                Sub()
                    ' OpenForms is copied first because the click may close a form and change the
                    ' collection during the loop.
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        ' Ticks that come before the user ID box is disabled pass without acting;
                        ' a later tick tries again.
                        If f.Modal AndAlso f.GetType() Is GetType(frmLogin_ReConnection) AndAlso Not CType(f, frmLogin_ReConnection).txtUserID.Enabled Then
                            Dim frm As frmLogin_ReConnection = CType(f, frmLogin_ReConnection)
                            ' The count must end at exactly one, so a second prompt fails the
                            ' test.
                            asked += 1
                            frm.txtPassword.Text = "admin"
                            Click(frm.btnLogin)
                        End If
                    Next
                End Sub
            reconnect.Start()
            ' This read runs on the test thread and returns only once the dialog has closed.
            Dim group As GroupAccount.GroupAccountRecord = New GroupAccount().Get_GroupAccount("ADMIN")
            Assert.Equal(1, asked)
            ' IsRecord shows that the read went on after the reconnect.
            Assert.True(group.IsRecord)
        End Using
    End Sub

    <Fact>
    Public Sub Log_off_returns_to_the_login_window()
        Dim asked As Integer = 0
        ' The timer answers the modal login window the same way the reconnect test answers its
        ' dialog.
        Using boxes As New MessageBoxes, login As New Timer With {.Interval = 100}
            AddHandler login.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f.Modal AndAlso f.GetType() Is GetType(frmLogin) Then
                            Dim frm As frmLogin = CType(f, frmLogin)
                            asked += 1
                            frm.txtUserID.Text = "admin"
                            frm.txtPassword.Text = "admin"
                            Click(frm.btnLogin)
                        End If
                    Next
                End Sub
            login.Start()
            ' The main window starts with empty IDs, so its GroupID after the log off can only
            ' come from the new login.
            Dim main As New frmMDIMain With {.GroupID = "", .UserID = ""}
            main.Show()
            ' The menu item's handler, as its click runs it.
            GetType(frmMDIMain).GetMethod("menuLogOff_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, {main.menuLogOff, EventArgs.Empty})
            Assert.Equal(1, asked)
            ' "ADMIN" is the group of the "admin" user the timer logged in.
            Assert.Equal("ADMIN", main.GroupID)
            main.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' Register posts to the server that App.config's ServerURL names: the registration server's
    ''' stand-in (stubs/RegistrationServer), started here unless one already listens, refuses.
    ''' </summary>
    <Fact>
    Public Sub Register_is_refused_by_the_server()
        ' Nothing is returned when a server already listens; the Finally then has no process to
        ' stop.
        Dim server As Process = Start_RegistrationServer()
        Try
            Using boxes As New MessageBoxes
                Dim frm As New frmRegister With {.ActivedStatus = "", .Message = ""}
                frm.Show()
                frm.txtRegisterName.Text = "Tester"
                frm.txtRegisterMobile.Text = "0800000000"
                frm.txtRegisterEmail.Text = "tester@example.com"
                frm.txtRegisterCompany.Text = "C1"
                Click(frm.btnRegister)
                Assert.Contains(boxes.Texts, Function(t) t.Contains("Register not successful."))
                ' After the refusal, Register stays enabled, and WS.JSON_Result holds the server's
                ' answer with Status "1".
                Assert.True(frm.btnRegister.Enabled)
                Assert.Equal("1", WS.JSON_Result.Status)
                frm.Dispose()
            End Using
        Finally
            ' Only a process this test started, and that still runs, is killed.
            If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' The start reads this machine's information (Machine.Read_Information, which fills
    ''' DEVICE_ID) before it asks the registration server whether the device is registered; the
    ''' stand-in refuses, and the lock stays in force.
    ''' </summary>
    <Fact>
    Public Sub Start_reads_the_machine_before_the_registration_check()
        ' Clearing the private shared _PCName through reflection makes the start fill it again;
        ' the check below then shows it holds the machine name.
        GetType(Machine).GetField("_PCName", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, "")
        Dim server As Process = Start_RegistrationServer()
        Try
            Using boxes As New MessageBoxes
                Dim main As New frmMDIMain With {.GroupID = "ADMIN", .UserID = "admin"}
                main.Show()
                Assert.Equal(Environment.MachineName, Machine.PCName)
                ' The refusal message begins with DEVICE_ID, so that ID had been read before the
                ' check was made.
                Assert.StartsWith("Device " & Machine.DEVICE_ID & " is not registered", CStr(WS.JSON_Result.Message))
                ' While the registration is refused, the master data menu stays disabled.
                Assert.False(main.MainMenuMasterData.Enabled)
                main.Dispose()
            End Using
        Finally
            If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' Tries to open a TCP connection; a SocketException means nothing listens, and any other
    ''' exception propagates to the caller.
    ''' </summary>
    Private Shared Function Listening(ByVal url As Uri) As Boolean
        Try
            Using probe As New Net.Sockets.TcpClient(url.Host, url.Port)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    Private Shared Function Start_RegistrationServer() As Process
        ' ServerURL may hold several URLs separated by ";"; only the first is probed and served.
        Dim url As New Uri(AppSetting_Read.ServerURL.Split(";"c)(0))
        If Listening(url) Then Return Nothing
        ' Goes five directories up from the test's base directory, then down to the built
        ' RegistrationServer.exe.
        Dim exe As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
            "..", "..", "..", "..", "..", "stubs", "RegistrationServer", "bin", "Debug", "net48", "RegistrationServer.exe"))
        ' Runs the program under mono directly, not through the shell. It passes the URL's scheme,
        ' host and port with a trailing "/" as the prefix, plus a limit of 20 requests.
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ --prefix " & url.GetLeftPart(UriPartial.Authority) & "/ --requests 20") With {.UseShellExecute = False})
        ' Waits at most 50 × 100 ms, five seconds, for the port. The process is returned even if
        ' it never listens.
        For i As Integer = 1 To 50
            If Listening(url) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return p
    End Function
End Class
