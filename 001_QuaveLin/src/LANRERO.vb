Imports System.Data
Imports System.Management
''' <summary>
''' Holds process-wide state shared through Shared members: connection and database settings,
''' version and update flags, local and UTC date/time text, user-log wrappers, quantity formatting
''' and decimal rounding helpers. A value set through any property is seen by every caller in the
''' process.
''' </summary>
Public Class LANRERO

    Friend Const BackOffice_Version As String = "7.05.163"
    Friend Shared Invalid_Version As Boolean
    Friend Const CopyRight As String = "CopyRight 2011  Contoso Co., Ltd."
    Friend Const Update As String = "Update 18/03/2021"

    ''' <summary>
    ''' Starts at "0.00.00"; nothing in this class changes it.
    ''' </summary>
    Friend Shared Database_Version As String = "0.00.00"
    ''' <summary>
    ''' Must stay declared above Validate_BackOffice_Version, because VB runs Shared field
    ''' initializers in declaration order and that field reads MyAppSetting while the class is being
    ''' initialized.
    ''' </summary>
    Friend Shared MyAppSetting As New AppSetting_Read
    Friend Shared MyMessage As New MessageAlert

    Private Shared _Connection_String As String
    Private Shared _Connection_Report As String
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
    ''' Declared with an upper bound of 50, so each array has 51 slots (0 to 50) until a setter
    ''' replaces it. The setters store the caller's array reference as it is.
    ''' </summary>
    Private Shared _Database_Name_List(50) As String
    Private Shared _Database_Name_Connection_List(50) As String
    ''' <summary>
    ''' The getter hands out the live array, so writing to one of its elements changes the shared
    ''' list for every caller.
    ''' </summary>
    Public Shared Property DatabaseNameList() As String()
        Get
            Return _Database_Name_List
        End Get
        Set(ByVal Value As String())
            _Database_Name_List = Value
        End Set
    End Property
    Public Shared Property DatabaseNameConnectionList() As String()
        Get
            Return _Database_Name_Connection_List
        End Get
        Set(ByVal Value As String())
            _Database_Name_Connection_List = Value
        End Set
    End Property

    Private Shared _Use_Database_Name As String
    Public Shared Property Use_DatabaseName() As String
        Get
            Return _Use_Database_Name
        End Get
        Set(ByVal Value As String)
            _Use_Database_Name = Value
        End Set
    End Property
    Private Shared _Use_Database_Index As String
    Public Shared Property Use_DatabaseIndex() As Int16
        Get
            Return _Use_Database_Index
        End Get
        Set(ByVal Value As Int16)
            _Use_Database_Index = Value
        End Set
    End Property


    Private Shared _Use_Connection_Type As String = "ODBC"
    '"ODBC" = Use ODBC Connection
    '"OLE" = Use OLE Connection
    Public Shared Property Use_Connection_Type() As String
        Get
            Return _Use_Connection_Type
        End Get
        Set(ByVal Value As String)
            _Use_Connection_Type = Value
        End Set
    End Property
    ''' <summary>
    ''' These start as empty strings rather than Nothing, so calls such as .Length or comparisons on
    ''' them work before any value is assigned.
    ''' </summary>
    Private Shared _DB_DRIVER As String = ""
    Private Shared _DB_SERVER As String = ""
    Private Shared _DB_DATABASE As String = ""
    Private Shared _DB_UID As String = ""
    Private Shared _DB_PWD As String = ""

    Public Shared Property DB_DRIVER() As String
        Get
            Return _DB_DRIVER
        End Get
        Set(ByVal Value As String)
            _DB_DRIVER = Value
        End Set
    End Property
    Public Shared Property DB_SERVER() As String
        Get
            Return _DB_SERVER
        End Get
        Set(ByVal Value As String)
            _DB_SERVER = Value
        End Set
    End Property
    Public Shared Property DB_DATABASE() As String
        Get
            Return _DB_DATABASE
        End Get
        Set(ByVal Value As String)
            _DB_DATABASE = Value
        End Set
    End Property
    Public Shared Property DB_UID() As String
        Get
            Return _DB_UID
        End Get
        Set(ByVal Value As String)
            _DB_UID = Value
        End Set
    End Property
    Public Shared Property DB_PWD() As String
        Get
            Return _DB_PWD
        End Get
        Set(ByVal Value As String)
            _DB_PWD = Value
        End Set
    End Property
    Private Shared _ReConnectDatabase_Auto As Boolean = False
    Public Shared Property ReConnectDatabase_Auto() As Boolean
        Get
            Return _ReConnectDatabase_Auto
        End Get
        Set(ByVal Value As Boolean)
            _ReConnectDatabase_Auto = Value
        End Set
    End Property
    Private Shared _Use_Report_Server_Name As String
    Public Shared Property Use_ReportServerName() As String
        Get
            Return _Use_Report_Server_Name
        End Get
        Set(ByVal Value As String)
            _Use_Report_Server_Name = Value
        End Set
    End Property
    Private Shared _Use_Report_Database_Name As String
    Public Shared Property Use_ReportDatabaseName() As String
        Get
            Return _Use_Report_Database_Name
        End Get
        Set(ByVal Value As String)
            _Use_Report_Database_Name = Value
        End Set
    End Property
    Private Shared _UniversalDateTime As String
    ''' <summary>
    ''' Recomputed on every read from the UTC clock. The date part goes through CV.StringDateEN and
    ''' the 24-hour HH:mm:ss time is appended after a space. The backing field only keeps the last
    ''' text produced.
    ''' </summary>
    Public Shared ReadOnly Property UniversalDateTime() As String
        Get
            _UniversalDateTime = CV.StringDateEN(Date.UtcNow) & " " & Date.UtcNow.ToString("HH:mm:ss")
            Return _UniversalDateTime
        End Get
    End Property
    Private Shared _TimeZone As String
    Public Shared Property TimeZone() As String
        Get
            Return _TimeZone
        End Get
        Set(ByVal value As String)
            _TimeZone = value
        End Set
    End Property
    Private Shared _OffsetTimeZone As String
    Public Shared Property OffsetTimeZone() As String
        Get
            Return _OffsetTimeZone
        End Get
        Set(ByVal value As String)
            _OffsetTimeZone = value
        End Set
    End Property


    Private Shared _Use_Language As String
    Public Shared Property Use_Language() As String
        Get
            Return _Use_Language
        End Get
        Set(ByVal Value As String)
            _Use_Language = Value
        End Set
    End Property

    Public Enum CalendarType
        ThaiBuddhistCalendar
        GregorianCalendar
    End Enum
    ''' <summary>
    ''' Assigned only by GET_CALENDAR_TYPE. Until that runs it holds the enum's zero value,
    ''' ThaiBuddhistCalendar, because that member is declared first.
    ''' </summary>
    Private Shared _UseCalendar As CalendarType
    Public Shared ReadOnly Property UseCalendar() As CalendarType
        Get
            Return _UseCalendar
        End Get
    End Property
    ''' <summary>
    ''' Shared by CurrentDate and CurrentDate_YYMMDD; each read of either property overwrites it.
    ''' </summary>
    Private Shared _CurrentDate As String
#Region "call Current Time/Date"

    ''' <summary>
    ''' Uses the local clock (Now), not UTC. Near midnight this date can therefore differ from the
    ''' date part of UniversalDateTime by the zone offset.
    ''' </summary>
    Public Shared ReadOnly Property CurrentDate() As String
        Get
            _CurrentDate = CV.StringDateEN(Now)
            Return _CurrentDate
        End Get
    End Property

    ''' <summary>
    ''' The split argument is passed unchanged to CV.StringDateEN_YYMMDD, together with the local
    ''' time.
    ''' </summary>
    Public Shared ReadOnly Property CurrentDate_YYMMDD(ByVal split As String) As String
        Get
            _CurrentDate = CV.StringDateEN_YYMMDD(Now, split)
            Return _CurrentDate
        End Get
    End Property

    Private Shared _CurrentTime As String
    ''' <summary>
    ''' Produces 24-hour hours and minutes only, so two reads within the same minute return equal
    ''' text.
    ''' </summary>
    Public Shared ReadOnly Property CurrentTime() As String
        Get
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
    Private Shared _CurrentTimeHHmmss As String
    ''' <summary>
    ''' Adds seconds to the local time. Save_Log and Save_Log_Login use this form as the log time.
    ''' </summary>
    Public Shared ReadOnly Property CurrentTime_HHmmss() As String
        Get
            _CurrentTimeHHmmss = DateTime.Now.ToString("HH:mm:ss")
            Return _CurrentTimeHHmmss
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Decides by comparing the runtime type name of the current culture's calendar. Only
    ''' ThaiBuddhistCalendar maps to the Thai value. Every other calendar type, for example
    ''' JapaneseCalendar, and any exception both yield GregorianCalendar.
    ''' </summary>
    Public Shared Sub GET_CALENDAR_TYPE()
        Try
            Dim Calendar As String = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetType().Name
            If (Calendar = "ThaiBuddhistCalendar") Then
                _UseCalendar = CalendarType.ThaiBuddhistCalendar
            Else
                _UseCalendar = CalendarType.GregorianCalendar
            End If
        Catch ex As Exception
            _UseCalendar = CalendarType.GregorianCalendar
        End Try

    End Sub
    ''' <summary>
    ''' Fades the form in from transparent to opaque in 11 steps. After each step it pumps the
    ''' message queue 102 times so the form repaints, which means the fade length depends on how
    ''' long those message loops take and not on a timer. It returns True; on an error it shows the
    ''' message and returns False.
    ''' </summary>
    Public Shared Function Form_Opacity(ByRef currentForm As Form) As Boolean
        Try
            currentForm.Opacity = 0
            ' With i = 30 the opacity becomes 0.3. The / operator is floating division in VB, so i
            ' / 100 never truncates to 0.
            For i As Integer = 0 To 100 Step 10
                currentForm.Opacity = i / 100
                For j As Integer = 0 To 100
                    Application.DoEvents()
                Next
                Application.DoEvents()
            Next
            Return True
        Catch ex As Exception
            Form_Opacity = False
            ' Form.Opacity caps values above 1.0, so 100 leaves the form fully opaque.
            currentForm.Opacity = 100
            MessageBox.Show(ex.Message, "Form_Opacity", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Form_Opacity
    End Function

    Private Shared Thai_Version As Boolean = False

#Region "Log"
    ''' <summary>
    ''' Save_Log and Save_Log_Login copy only MainMenu, TaskID and ScreenName from this structure.
    ''' Its ChangeData field is ignored; the logged change text comes from their iChangeData
    ''' argument.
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
    ''' A single shared slot, so there is one current task for the whole process at any time.
    ''' </summary>
    Friend Shared CurrentTask As TaskRecord
    ''' <summary>
    ''' Values of Save_Log's flag arguments: opening a form logs a view (1).
    ''' </summary>
    Friend Enum Action_Log As Short
        ACTION_Open_Form = 1
    End Enum
    ''' <summary>
    ''' Builds one user-log record stamped with the local date and HH:mm:ss time, the user in
    ''' FormMDIMain.UserID and status "N". It passes the five Int16 flags through unchanged and
    ''' returns whatever UserLOGObj.Save_UserLog returns.
    ''' </summary>
    Public Shared Function Save_Log(ByVal iCurrentTask As TaskRecord, ByVal iChangeData As String, ByVal iCmdText As String, ByVal iViewed As Int16, _
                                    ByVal iCreated As Int16, ByVal iModified As Int16, ByVal iDeleted As Int16, ByVal iApproved As Int16) As Boolean
        Dim MyLog As UserLog.UserLogRecord = Nothing
        Try
            MyLog.IsRecord = False
            MyLog.UserID = FormMDIMain.UserID
            MyLog.LogDate = CurrentDate
            MyLog.LogTime = CurrentTime_HHmmss
            MyLog.MainMenu = iCurrentTask.MainMenu
            MyLog.TaskID = iCurrentTask.TaskID
            MyLog.ScreenName = iCurrentTask.ScreenName
            MyLog.ChangeData = iChangeData
            MyLog.CmdText = iCmdText
            MyLog.Viewed = iViewed
            MyLog.Created = iCreated
            MyLog.Modified = iModified
            MyLog.Deleted = iDeleted
            MyLog.Approved = iApproved
            MyLog.Status = "N"
            Return UserLOGObj.Save_UserLog(MyLog)
        Catch ex As Exception
            Save_Log = False
            MessageBox.Show(ex.Message, "LANRERO-Save_Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached only after the Catch has run, so it returns the False set there.
        Return Save_Log
    End Function
    ''' <summary>
    ''' Builds the same record as Save_Log, but the user ID comes from the caller instead of
    ''' FormMDIMain.UserID. Errors show under the same caption as Save_Log.
    ''' </summary>
    Public Shared Function Save_Log_Login(ByVal iUserID As String, ByVal iCurrentTask As TaskRecord, ByVal iChangeData As String, ByVal iCmdText As String, ByVal iViewed As Int16, _
                                    ByVal iCreated As Int16, ByVal iModified As Int16, ByVal iDeleted As Int16, ByVal iApproved As Int16) As Boolean

        Dim MyLog As UserLog.UserLogRecord = Nothing
        Try
            MyLog.IsRecord = False
            MyLog.UserID = iUserID
            MyLog.LogDate = CurrentDate
            MyLog.LogTime = CurrentTime_HHmmss
            MyLog.MainMenu = iCurrentTask.MainMenu
            MyLog.TaskID = iCurrentTask.TaskID
            MyLog.ScreenName = iCurrentTask.ScreenName
            MyLog.ChangeData = iChangeData
            MyLog.CmdText = iCmdText
            MyLog.Viewed = iViewed
            MyLog.Created = iCreated
            MyLog.Modified = iModified
            MyLog.Deleted = iDeleted
            MyLog.Approved = iApproved
            MyLog.Status = "N"
            Return UserLOGObj.Save_UserLog(MyLog)
        Catch ex As Exception
            Save_Log_Login = False
            MessageBox.Show(ex.Message, "LANRERO-Save_Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Save_Log_Login
    End Function
#End Region


    Public Shared Sub Show_MSG_Permission()
        If Thai_Version Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("You do not have permission to do this function."), "MSG-Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Else
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("You do not have permission to do this function."), "MSG-Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
    End Sub
    ''' <summary>
    ''' Writes a quantity as a chain of units into the ByRef StringQty. It fetches the item's unit
    ''' rows for |iQty| and walks them in the order returned, taking as many whole units of each
    ''' factor as fit into the remaining quantity. A zero quantity leaves StringQty empty and
    ''' returns True.
    ''' </summary>
    Friend Shared Function Show_StringQty(ByRef StringQty As String, ByVal iItemCode As String, ByVal iQty As Integer) As Boolean
        Dim _Data As New DataSet
        Dim MyOBJ As New UnitOfItem
        Dim loc_temp As Integer
        Dim loc_Qty As Integer
        Try
            StringQty = ""
            loc_Qty = iQty
            _Data = MyOBJ.GetUnitOfItemByUnitFactor(iItemCode, Math.Abs(iQty))
            For Each r As DataRow In _Data.Tables("UnitOfItem").Rows
                If loc_Qty <> 0 Then
                    ' For example, with rows of factor 12 "Box" and then factor 1 "Pcs", iQty 30
                    ' gives 30 \ 12 = 2, adding "2 Box  " and leaving 6. The next row then adds "6
                    ' Pcs  ". A factor of 0 makes the integer division throw, which ends in the
                    ' Catch fallback.
                    loc_temp = loc_Qty \ CV.Double(r.Item("UnitFactor"))
                    If Math.Abs(loc_temp) > 0 Then
                        StringQty = StringQty & Math.Abs(loc_temp).ToString & " " & CV.String(r.Item("UnitName")) + "  "
                        ' The remainder keeps its sign, so -30 gives loc_temp -2 and a remainder
                        ' of -30 - (-24) = -6. Negative quantities therefore break down the same
                        ' way as positive ones.
                        loc_Qty = loc_Qty - (loc_temp * CV.Double(r.Item("UnitFactor")))
                    End If
                End If
            Next
            ' The text holds only absolute counts, so a negative total is shown by wrapping it,
            ' for example " ( 2 Box  6 Pcs   ) ".
            If iQty < 0 Then
                StringQty = " ( " & StringQty & " ) "
            End If
            Return True
        Catch ex As Exception
            ' The fallback shows the bare number with no unit names and no thousands separator. A
            ' value of -1500 becomes " ( -1500 ) ", keeping both the minus sign and the
            ' parentheses.
            If iQty < 0 Then
                StringQty = " ( " & iQty.ToString("###0") & " ) "
            Else
                StringQty = iQty.ToString("###0")
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' These switch settings are kept as text and start as "0" until something assigns them.
    ''' </summary>
    Private Shared _Use_Temporary_Bill As String = "0"
    Friend Shared Property Use_Temporary_Bill() As String
        Get
            Return _Use_Temporary_Bill
        End Get
        Set(ByVal Value As String)
            _Use_Temporary_Bill = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 4 decimal places until it is reassigned.
    ''' </summary>
    Private Shared _Use_Round_Digit As Integer = 4
    Friend Shared Property Use_Round_Digit() As Integer
        Get
            Return _Use_Round_Digit
        End Get
        Set(ByVal Value As Integer)
            _Use_Round_Digit = Value
        End Set
    End Property

    Private Shared _Use_Salesman_License As Integer = 5
    Friend Shared Property Use_Salesman_License() As Integer
        Get
            Return _Use_Salesman_License
        End Get
        Set(ByVal Value As Integer)
            _Use_Salesman_License = Value
        End Set
    End Property

    Private Shared _Use_Price_Base_on_BigUnit As String = "0"
    Friend Shared Property Use_Price_Base_on_BigUnit() As String
        Get
            Return _Use_Price_Base_on_BigUnit
        End Get
        Set(ByVal Value As String)
            _Use_Price_Base_on_BigUnit = Value
        End Set
    End Property


    Private Shared _Use_Promotion_Free_Weight As String = "0"
    Friend Shared Property Use_Promotion_Free_Weight() As String
        Get
            Return _Use_Promotion_Free_Weight
        End Get
        Set(ByVal Value As String)
            _Use_Promotion_Free_Weight = Value
        End Set
    End Property


    ''' <summary>
    ''' Defaults to the table name "Barcode".
    ''' </summary>
    Private Shared _Search_Barcode_Table As String = "Barcode"
    Friend Shared Property Search_Barcode_Table() As String
        Get
            Return _Search_Barcode_Table
        End Get
        Set(ByVal Value As String)
            _Search_Barcode_Table = Value
        End Set
    End Property

    Private Shared _BackOffice_Do_LastVersion As String = ""
    Friend Shared Property BackOffice_Do_LastVersion() As String
        Get
            Return _BackOffice_Do_LastVersion
        End Get
        Set(ByVal value As String)
            _BackOffice_Do_LastVersion = value
        End Set
    End Property
    Private Shared _BackOffice_LastVersion As String = ""
    Friend Shared Property BackOffice_LastVersion() As String
        Get
            Return _BackOffice_LastVersion
        End Get
        Set(ByVal Value As String)
            _BackOffice_LastVersion = Value
        End Set
    End Property

    Private Shared _Melledex_Vat_Retail_Price As String = ""
    Friend Shared Property Melledex_Vat_Retail_Price() As String
        Get
            Return _Melledex_Vat_Retail_Price
        End Get
        Set(ByVal Value As String)
            _Melledex_Vat_Retail_Price = Value
        End Set
    End Property

    Private Shared _BackOffice_URL_LastVersion As String = ""
    Friend Shared Property BackOffice_URL_LastVersion() As String
        Get
            Return _BackOffice_URL_LastVersion
        End Get
        Set(ByVal Value As String)
            _BackOffice_URL_LastVersion = Value
        End Set
    End Property


    ''' <summary>
    ''' Both are read once, when the class is first initialized. A later change to the settings does
    ''' not reach these fields.
    ''' </summary>
    Friend Shared Register_To_LANRERO_Server As Boolean = AppSetting_Read.LisenceVerify
    Friend Shared Validate_BackOffice_Version As Boolean = MyAppSetting.Validate_BackOffice_Version
    Friend Shared Update_To_NewVersion As Boolean = False
    Friend Shared NewVersion As String = ""
    Friend Shared Register_Alway As Boolean = False
    Friend Shared Current_LANRERO_Server As String = ""
    ''' <summary>
    ''' The default list has four slots, the last two empty. When the shared constructor replaces
    ''' it, its length becomes the number of ';'-separated entries in the setting, and String.Split
    ''' keeps the empty entries, including one from a trailing ';'.
    ''' </summary>
    Friend Shared ServerURL As String() = {"http://203.0.113.74:8888",
                                           "http://203.0.113.75:3000",
                                           "",
                                           ""}

    ''' <summary>
    ''' The ServerURL setting of App.config, when given, takes the place of the addresses above.
    ''' </summary>
    Shared Sub New()
        ' VB runs Shared field initializers before this body, so this assignment overrides the
        ' default list declared above.
        If AppSetting_Read.ServerURL <> "" Then ServerURL = AppSetting_Read.ServerURL.Split(";"c)
    End Sub




#Region "Double Digit"
    ''' <summary>
    ''' First cuts the value to digits + 1 places through CDigit, which turns a trailing 5 into a 6.
    ''' It then calls Math.Round, whose default rounds exact halves to even. The bump moves exact
    ''' halves off the midpoint so they round away from zero. For example, CRound(1.125, 2) becomes
    ''' CDigit(1.125, 3) = 1.126, then 1.13, whereas Math.Round(1.125, 2) alone gives 1.12. Likewise
    ''' -1.125 gives -1.13.
    ''' </summary>
    Public Shared Function CRound(ByVal Value As Double, ByVal digits As Integer) As Double
        Try
            CRound = Value
            CRound = CDigit(Value, digits + 1)
            CRound = System.Math.Round(CRound, digits)
        Catch ex As Exception
            CRound = System.Math.Round(Value, digits)
        End Try
        Return CRound
    End Function

    ''' <summary>
    ''' Works on the value's text: it keeps the first digits fraction digits, and if the last kept
    ''' digit is 5 it makes it 6. A value with no fraction part, or with fewer fraction digits than
    ''' asked, comes back unchanged. The same happens when the current culture's decimal separator
    ''' is not ".", because the split then yields a single part.
    ''' </summary>
    Public Shared Function CDigit(ByVal Value As Double, ByVal digits As Integer) As Double
        Try
            CDigit = Value
            Dim sp() As String = Value.ToString.Split(".")
            Dim sp_digit1 As String
            Dim sp_digit_round As String = ""
            If sp.Length > 1 Then
                If sp(1).Length >= digits Then
                    sp_digit1 = sp(1).Substring(0, digits)
                    If sp_digit1.EndsWith("5") Then
                        sp_digit_round = ""
                        Dim i_d As Integer = 0
                        ' sp_digit1 is exactly digits characters long, so only the last character
                        ' reaches i_d >= digits. That character is always "5" on this path, and
                        ' Convert.ToInt32("5") + 1 stores "6" back into c, so no carry into a
                        ' tenth digit can occur.
                        For Each c As String In sp_digit1
                            i_d = i_d + 1
                            If i_d >= digits Then
                                c = Convert.ToInt32(c) + 1
                            End If
                            sp_digit_round = sp_digit_round & c
                        Next
                        CDigit = Convert.ToDouble(sp(0) & "." & sp_digit_round)
                    Else
                        CDigit = Convert.ToDouble(sp(0) & "." & sp_digit1)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "CDigit")
            CDigit = Value
        End Try
        Return CDigit
    End Function
    ''' <summary>
    ''' Truncates toward zero, with digits_to_cut meaning the number of fraction digits kept.
    ''' CutDigit(3.14159, 2) gives 3.14 and CutDigit(-3.14159, 2) gives -3.14. Values with fewer
    ''' fraction digits than asked come back unchanged.
    ''' </summary>
    Public Shared Function CutDigit(ByVal Value As Double, ByVal digits_to_cut As Integer) As Double
        Try
            CutDigit = Value
            Dim sp() As String = Value.ToString.Split(".")

            If sp.Length > 1 Then
                If sp(1).Length >= digits_to_cut Then
                    Dim sp_digit_round As String
                    sp_digit_round = sp(1).Substring(0, digits_to_cut)
                    CutDigit = Convert.ToDouble(sp(0) & "." & sp_digit_round)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "CutDigit")
            CutDigit = Value
        End Try
        Return CutDigit
    End Function


#End Region

End Class
