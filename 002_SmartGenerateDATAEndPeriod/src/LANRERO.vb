''' <summary>
''' Holds shared application settings and helpers that every form reads through Shared members:
''' connection strings, the selected database and report server, the calendar in use, the current
''' task and clock readings. GET_CALENDAR_TYPE must run before UseCalendar is read, because until
''' then the backing field holds 0, which is ThaiBuddhistCalendar. Forms fill CurrentTask and pass
''' it to Save_Log or Save_Log_Login. Those two stamp it with the current date and time and hand the
''' record to mDeclaration.UserLOGObj. Errors in these helpers are shown in a message box and turned
''' into a False result instead of being rethrown.
''' </summary>
Public Class LANRERO

    Public Const BackOffice_Version As String = "2.05.07"
    Public Const CopyRight As String = "CopyRight 2011  Contoso Trading Co., Ltd."
    'edit update
    Public Const Update As String = "Update 05/04/2017"
    Public Shared Invalid_Version As Boolean

    '--------------------------------------
    'Property
    '--------------------------------------
    Private Shared _Connection_String As String
    Private Shared _Connection_Report As String
    Private Shared _Use_Database_Name As String
    ''' <summary>
    ''' Kept as text even though Use_DatabaseIndex exposes a Short. The setter stores CStr of the
    ''' value, and each read converts it back with CShort.
    ''' </summary>
    Private Shared _Use_Database_Index As String
    Private Shared _Use_Report_Server_Name As String
    Private Shared _Use_Report_Database_Name As String
    ''' <summary>
    ''' Only GET_CALENDAR_TYPE writes this field.
    ''' </summary>
    Private Shared _UseCalendar As CalendarType
    ''' <summary>
    ''' These date and time fields only remember the last value a getter returned, because every
    ''' getter recomputes from Now.
    ''' </summary>
    Private Shared _CurrentDate As String
    Private Shared _CurrentTime As String
    Private Shared _CurrentTimeHHmmss As String
    ''' <summary>
    ''' Starts as "0.00.00" and is Public, so any caller can replace it; nothing in this class reads
    ''' it.
    ''' </summary>
    Public Shared Database_Version As String = "0.00.00"
    Private Shared _DB_DRIVER As String = ""
    ''' <summary>
    ''' Six slots, indexes 0 through 5, because VB array bounds give the upper index, not the
    ''' length.
    ''' </summary>
    Private Shared _Database_Name(5) As String

    Public Enum CalendarType
        ThaiBuddhistCalendar = 0 'ปฎิทิน พ.ศ.
        GregorianCalendar = 1 'ปฏิทิน ค.ศ.
    End Enum

    '- Task -------------------------------------------------------
    'Internal Property
    Friend Shared CurrentTask As New TaskRecord

    ''' <summary>
    ''' TaskRecord is a value type, so passing CurrentTask to Save_Log copies it. Save_Log reads
    ''' only MainMenu, TaskID and ScreenName from it; ChangeData comes from a separate argument.
    ''' </summary>
    Public Structure TaskRecord
        Friend MainMenu As String
        Friend TaskID As String
        Friend ScreenName As String
        Friend ChangeData As String
    End Structure

    Public Structure LoginAccount
        Friend IsLogin As String
        Friend UserID As String
        Friend UserName As String
        Friend EmpCode As String
    End Structure

    ''' <summary>
    ''' Private and never assigned in this class, so Show_MSG_Permission always takes its Thai
    ''' branch.
    ''' </summary>
    Private Shared Thai_Version As Boolean = True

    Public Shared Property DB_DRIVER() As String
        Get
            Return _DB_DRIVER
        End Get
        Set(ByVal Value As String)
            _DB_DRIVER = Value
        End Set
    End Property

    Public Shared Property ConnectionString() As String
        Get
            Return _Connection_String
        End Get
        Set(ByVal Value As String)
            _Connection_String = Value
        End Set
    End Property

    Public Shared Property ConnectionReport() As String
        Get
            Return _Connection_Report
        End Get
        Set(ByVal Value As String)
            _Connection_Report = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the shared array itself, not a copy, so writing an element through the result
    ''' changes what every caller sees. The setter replaces the whole array, including its length.
    ''' </summary>
    Public Shared Property DatabaseName() As String()
        Get
            Return _Database_Name
        End Get
        Set(ByVal Value As String())
            _Database_Name = Value
        End Set
    End Property

    Public Shared Property Use_DatabaseName() As String
        Get
            Return _Use_Database_Name
        End Get
        Set(ByVal Value As String)
            _Use_Database_Name = Value
        End Set
    End Property

    ''' <summary>
    ''' Round-trips through text: setting 3 stores "3", and reading converts "3" back to 3.
    ''' </summary>
    Public Shared Property Use_DatabaseIndex() As Short
        Get
            Return CShort(_Use_Database_Index)
        End Get
        Set(ByVal Value As Short)
            _Use_Database_Index = CStr(Value)
        End Set
    End Property

    Public Shared Property Use_ReportServerName() As String
        Get
            Return _Use_Report_Server_Name
        End Get
        Set(ByVal Value As String)
            _Use_Report_Server_Name = Value
        End Set
    End Property

    Public Shared Property Use_ReportDatabaseName() As String
        Get
            Return _Use_Report_Database_Name
        End Get
        Set(ByVal Value As String)
            _Use_Report_Database_Name = Value
        End Set
    End Property

    Public Shared ReadOnly Property UseCalendar() As CalendarType
        Get
            Return _UseCalendar
        End Get
    End Property

    ''' <summary>
    ''' Each read recomputes from Now and overwrites _CurrentDate, so two reads on either side of
    ''' midnight return different dates.
    ''' </summary>
    Public Shared ReadOnly Property CurrentDate() As String
        Get
            _CurrentDate = CV.StringDateEN(Now)
            Return _CurrentDate
        End Get
    End Property
    ''' <summary>
    ''' Shares _CurrentDate with CurrentDate, and passes split through unchanged.
    ''' </summary>
    Public Shared ReadOnly Property CurrentDate_YYMMDD(ByVal split As String) As String
        Get
            _CurrentDate = CV.StringDateEN_YYMMDD(Now, split)
            Return _CurrentDate
        End Get
    End Property
    Public Shared ReadOnly Property CurrentTime() As String
        Get
            ' Gives 24-hour hours and minutes, for example 14:05; CurrentTime_HHmm returns the
            ' same text.
            _CurrentTime = Now.ToString("HH:mm")
            Return _CurrentTime
        End Get
    End Property

    Public Shared ReadOnly Property CurrentTime_HHmm() As String
        Get
            _CurrentTime = Now.ToString("HH:mm")
            Return _CurrentTime
        End Get
    End Property

    Public Shared ReadOnly Property CurrentTime_HHmmss() As String
        Get
            ' Adds seconds, for example 14:05:09; both Save_Log methods use this value for
            ' LogTime.
            _CurrentTimeHHmmss = Now.ToString("HH:mm:ss")
            Return _CurrentTimeHHmmss
        End Get
    End Property


    '--------------------------------------
    'Shared Funtion
    '--------------------------------------

    Shared Sub GET_CALENDAR_TYPE()
        Try
            ' Matches on the calendar's short type name, so every calendar other than
            ' ThaiBuddhistCalendar is recorded as Gregorian.
            Select Case System.Globalization.CultureInfo.CurrentCulture.Calendar.GetType().Name
                Case "ThaiBuddhistCalendar"
                    _UseCalendar = CalendarType.ThaiBuddhistCalendar
                Case Else
                    _UseCalendar = CalendarType.GregorianCalendar
            End Select
        Catch Ex As Exception
            ' Any failure reading the culture falls back to Gregorian.
            _UseCalendar = CalendarType.GregorianCalendar
        End Try
    End Sub

    ''' <summary>
    ''' Fades a form in by raising Opacity in 11 steps: 0, 0.1, and so on up to 1.0. The message
    ''' queue is pumped between steps so each level gets painted, which means the speed depends on
    ''' how fast DoEvents returns, not on a timer.
    ''' </summary>
    Shared Function Form_Opacity(ByRef currentForm As Form) As Boolean
        Try
            currentForm.Opacity = 0
            For Value As Integer = 0 To 100 Step 10
                currentForm.Opacity = Value / 100
                ' The 101 inner DoEvents calls, plus one after this loop, act as the delay for
                ' each step.
                For i As Integer = 0 To 100
                    Application.DoEvents()
                Next
                Application.DoEvents()
            Next
            Return True
        Catch ex As Exception
            ' On error the form is forced fully opaque so it is not left invisible or half-faded.
            Form_Opacity = False
            currentForm.Opacity = 1
            MessageBox.Show(ex.Message, "Form_Opacity", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Logs an action with an empty UserID. The five Short arguments are copied as given into
    ''' Viewed, Created, Modified, Deleted and Approved.
    ''' </summary>
    Shared Function Save_Log(ByVal iCurrentTask As TaskRecord, _
                             ByVal iChangeData As String, _
                             ByVal iCmdText As String, _
                             ByVal iViewed As Short, _
                             ByVal iCreated As Short, _
                             ByVal iModified As Short, _
                             ByVal iDeleted As Short, _
                             ByVal iApproved As Short) As Boolean
        Dim sRec As New UserLog.UserLogRecord
        Try
            With sRec
                ' Every new record starts with IsRecord False and Status "N". LogDate and LogTime
                ' are both read at this moment.
                .IsRecord = False
                .UserID = ""
                .LogDate = CurrentDate
                .LogTime = CurrentTime_HHmmss
                .MainMenu = iCurrentTask.MainMenu
                .TaskID = iCurrentTask.TaskID
                .ScreenName = iCurrentTask.ScreenName
                .ChangeData = iChangeData
                .CmdText = iCmdText
                .Viewed = iViewed
                .Created = iCreated
                .Modified = iModified
                .Deleted = iDeleted
                .Approved = iApproved
                .Status = "N"
                'เริ่มต้น เพิ่ม แก้ไข ลบ อนุมัติ เอกสาร
            End With
            ' Returns whatever Save_UserLog returns. Only an exception thrown here or while
            ' building the record gives False plus an error box.
            Return mDeclaration.UserLOGObj.Save_UserLog(sRec)
        Catch ex As Exception
            Save_Log = False
            MessageBox.Show(ex.Message, "LANRERO-Save_Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Builds the same record as Save_Log except that UserID is filled from iUserID. Its errors use
    ''' the same "LANRERO-Save_Log" caption.
    ''' </summary>
    Shared Function Save_Log_Login(ByVal iUserID As String, _
                                   ByVal iCurrentTask As TaskRecord, _
                                   ByVal iChangeData As String, _
                                   ByVal iCmdText As String, _
                                   ByVal iViewed As Short, _
                                   ByVal iCreated As Short, _
                                   ByVal iModified As Short, _
                                   ByVal iDeleted As Short, _
                                   ByVal iApproved As Short) As Boolean
        Dim sRec As New UserLog.UserLogRecord
        Try
            With sRec
                .IsRecord = False
                .UserID = iUserID
                .LogDate = CurrentDate
                .LogTime = CurrentTime_HHmmss
                .MainMenu = iCurrentTask.MainMenu
                .TaskID = iCurrentTask.TaskID
                .ScreenName = iCurrentTask.ScreenName
                .ChangeData = iChangeData
                .CmdText = iCmdText
                .Viewed = iViewed
                .Created = iCreated
                .Modified = iModified
                .Deleted = iDeleted
                .Approved = iApproved
                .Status = "N"
                'เริ่มต้น เพิ่ม แก้ไข ลบ อนุมัติ เอกสาร
            End With
            Return mDeclaration.UserLOGObj.Save_UserLog(sRec)
        Catch ex As Exception
            Save_Log_Login = False
            MessageBox.Show(ex.Message, "LANRERO-Save_Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Shows a warning box, choosing the message language by Thai_Version.
    ''' </summary>
    Shared Sub Show_MSG_Permission()
        If Thai_Version Then
            MessageBox.Show("คุณไม่มีสิทธิ์เข้าใช้งานในโหมดนี้.!!!", "MSG-Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else
            MessageBox.Show("You might not have permission to use.!!!", "MSG-Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End If

    End Sub

End Class
