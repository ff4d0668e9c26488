Imports System.IO
Imports System.Reflection

''' <summary>
''' The tests' hand on the program's windows: a press raised as the user's does (also on a window
''' not shown, where PerformClick does nothing), the seeded user's login, and the files the
''' reports write.
''' </summary>
Public Module Ui
    ''' <summary>Fills the dialog of type T once its Load has run (the tick after it shows), and closes it if it stays open.</summary>
    Public Function Driver(Of T As Form)(ByVal fill As Action(Of T)) As Timer
        Dim seen As Boolean = False, done As Boolean = False
        Dim drive As New Timer With {.Interval = 100}
        AddHandler drive.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If TypeOf f Is T AndAlso f.Visible AndAlso done Then
                                           f.Close() ' a dialog that refused to close on its own
                                       ElseIf TypeOf f Is T AndAlso f.Visible AndAlso Not LoadRunning(f) Then
                                           If seen Then done = True : fill(CType(f, T)) Else seen = True
                                       End If
                                   Next
                               End Sub
        drive.Start()
        Return drive
    End Function

    ''' <summary>
    ''' True when a tick comes while the form's Load handler is still running: Mono can pump
    ''' messages inside a Load, and a dialog filled then has its lists not yet loaded.
    ''' </summary>
    Private Function LoadRunning(ByVal f As Form) As Boolean
        Return New Diagnostics.StackTrace().GetFrames().Any(Function(fr) fr.GetMethod().DeclaringType Is f.GetType() AndAlso fr.GetMethod().Name.EndsWith("_Load"))
    End Function

    ''' <summary>Raises a control's event through its On... method, as the user's key or press does.</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal onEvent As String, ByVal args As EventArgs)
        ctl.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {args})
    End Sub

    ''' <summary>Raises a control's Click as a press does.</summary>
    Public Sub Click(ByVal c As Control)
        Raise(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Raises a tool strip item's Click as a press does.</summary>
    Public Sub Click(ByVal item As ToolStripItem)
        GetType(ToolStripItem).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(item, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Presses Add Item. The step dialog (and the customer selection after it) open modally: a
    ''' timer fills the step in as a user would, adds it and saves, and closes what follows. True
    ''' when the step dialog was filled.
    ''' </summary>
    Public Function AddItemThroughStep(ByVal frm As frmSetupProm, ByVal fill As Action(Of frmPromStep)) As Boolean
        Dim stepSeen As Boolean = False, stepDone As Boolean = False
        Using drive As New Timer With {.Interval = 100}
            AddHandler drive.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If TypeOf f Is frmPromStep AndAlso f.Visible AndAlso Not stepSeen Then
                                               ' Filled on the tick after it shows, once its Load has run.
                                               stepSeen = True
                                           ElseIf TypeOf f Is frmPromStep AndAlso f.Visible AndAlso Not stepDone AndAlso Not LoadRunning(f) Then
                                               stepDone = True
                                               Dim s = CType(f, frmPromStep)
                                               fill(s)
                                               Click(s.btnAddToStep)
                                               Click(s.btnSave)
                                           ElseIf f.Modal AndAlso Not TypeOf f Is frmPromStep AndAlso f.GetType().Name <> "MessageBoxForm" Then
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
            drive.Start()
            Click(frm.btnAddItem)
        End Using
        Return stepDone
    End Function

    ''' <summary>User ID and password typed into the login window, and its Login button pressed.</summary>
    Public Function Login(ByVal userID As String, ByVal password As String) As frmLogin
        Dim frm As New frmLogin
        frm.txtUserID.Text = userID
        frm.txtPassword.Text = password
        Click(frm.btnLogin)
        Return frm
    End Function

    ''' <summary>
    ''' The seeded user logged in through frmLogin, and the main window that takes the login's group
    ''' and user, as DataModule.Main has it (the screens log under FormMDIMain.UserID).
    ''' </summary>
    Public Function LoggedInMainWindow() As frmMDIMain
        Dim frm = Login("admin", "admin")
        FormMDIMain = New frmMDIMain With {.GroupID = frm.GroupID, .UserID = frm.UserID}
        Return FormMDIMain
    End Function

    ''' <summary>
    ''' Once for the run: the main window's user, under whom the screens log, and the seeded user
    ''' logged in through frmLogin_ReConnection, whose account the screens read.
    ''' </summary>
    Public Sub SignIn()
        If mDeclaration.FormMDIMain Is Nothing Then mDeclaration.FormMDIMain = New frmMDIMain With {.UserID = "admin", .GroupID = "ADMIN"}
        If mDeclaration.UserLOGObj Is Nothing Then
            Using boxes As New MessageBoxes
                Dim login As New frmLogin_ReConnection
                login.txtUserID.Text = "admin"
                login.txtPassword.Text = "admin"
                Click(login.btnLogin)
            End Using
        End If
    End Sub

    ''' <summary>The newest file of the pattern in a folder beside the program, where the code names
    ''' it with backslashes and MONO_IOMAP=all maps them.</summary>
    Public Function Output(ByVal folder As String, ByVal pattern As String) As String
        Dim dir As String = Path.Combine(Application.StartupPath, folder)
        Return Directory.GetFiles(dir, pattern).OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
    End Function

    ''' <summary>The text of a PDF the code wrote (pdftotext; with layout, a table row a line).</summary>
    Public Function PdfText(ByVal pdf As String, Optional ByVal layout As Boolean = False) As String
        Dim psi As New Diagnostics.ProcessStartInfo("pdftotext", If(layout, "-layout ", "") & """" & pdf & """ -") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Diagnostics.Process = Diagnostics.Process.Start(psi)
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
            Return text
        End Using
    End Function

    ''' <summary>
    ''' Runs C# statements over the program's assembly in a Mono process of its own (Mono's csharp
    ''' evaluator), then the garbage collector and the finalizers, and returns what it printed and
    ''' its exit code. The test host runs under legacyUnhandledExceptionPolicy, which drops an
    ''' exception thrown by a finalizer; the program runs without it, and there such an exception
    ''' ends the process (exit 255), as it does in this one.
    ''' </summary>
    Public Function RunInOwnProcess(ByVal statements As String) As String
        Dim script As String = Path.Combine(Path.GetTempPath(), "quavelin-" & Guid.NewGuid().ToString("N") & ".cs")
        File.WriteAllText(script, statements & vbLf & "System.GC.Collect(); System.GC.WaitForPendingFinalizers();" & vbLf)
        Dim psi As New Diagnostics.ProcessStartInfo("csharp", "-r:QuaveLin.exe """ & script & """") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        psi.EnvironmentVariables("MONO_PATH") = AppDomain.CurrentDomain.BaseDirectory
        Try
            Using p As Diagnostics.Process = Diagnostics.Process.Start(psi)
                p.StandardInput.Close()
                Dim out As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return out.Trim() & " (exit " & p.ExitCode & ")"
            End Using
        Finally
            File.Delete(script)
        End Try
    End Function
End Module

''' <summary>Closes the report previews that ReportUtility.PreviewReport shows, keeping their reports.</summary>
Public Class Previews
    Implements IDisposable
    Public ReadOnly Reports As New List(Of CrystalDecisions.CrystalReports.Engine.ReportDocument)
    Private WithEvents _Timer As New Timer With {.Interval = 50}

    Public Sub New()
        _Timer.Start()
    End Sub

    Private Sub _Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _Timer.Tick
        For Each f As frmPreviewRpt In Application.OpenForms.OfType(Of frmPreviewRpt).ToList()
            If f.Modal Then
                Reports.Add(CType(f.CRViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument))
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Stop()
        _Timer.Dispose()
    End Sub
End Class
