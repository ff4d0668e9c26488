Imports Microsoft.Win32

''' <summary>
''' Keeps the registration record in shared fields and mirrors it to a subkey of HKEY_LOCAL_MACHINE.
''' The property setters change only memory: Software_Register or Update_RegisterStatus must be
''' called to persist a change, and Read_Register reloads it. Each registry method catches its own
''' exceptions and reports them through its Boolean result. Writing to HKLM usually needs
''' administrator rights.
''' </summary>
Public Class Register
    Private Const mxInternalPassword As String = "mxProtector"
    ''' <summary>
    ''' Generate_Register_Key uses this string as a fixed salt. It reads characters at zero-based
    ''' indexes 0 to 23, so the string must keep at least 24 characters.
    ''' </summary>
    Private Const FUniqueID As String = "{4EEA835C-BF05-11D5-A05B-00805F9BC824}"
    Private Const KeyName As String = "SOFTWARE\LANRERO"
    Friend Const Use_Expired_by_Date As Boolean = True
    Friend Const Fixed_ExpiredDate As String = "2012/02/28"
    Friend Const Fixed_ExpiredCount As Integer = 15

    ''' <summary>
    ''' One flag shared by every method here; each method sets it before returning it.
    ''' </summary>
    Private Shared Result As Boolean = False
    Private Shared _DeviceID As String = ""
    Private Shared _Name As String = ""
    Private Shared _Mobile As String = ""
    Private Shared _Email As String = ""
    Private Shared _CompanyCode As String = ""
    Private Shared _InstallationDate As String = ""
    Private Shared _RegisterStatus As String = ""

    Friend Shared Property DeviceID() As String
        Get
            Return _DeviceID
        End Get
        Set(ByVal Value As String)
            _DeviceID = Value
        End Set
    End Property
    Friend Shared Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property
    Friend Shared Property Mobile() As String
        Get
            Return _Mobile
        End Get
        Set(ByVal Value As String)
            _Mobile = Value
        End Set
    End Property
    Friend Shared Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal Value As String)
            _Email = Value
        End Set
    End Property
    Friend Shared Property CompanyCode() As String
        Get
            Return _CompanyCode
        End Get
        Set(ByVal Value As String)
            _CompanyCode = Value
        End Set
    End Property
    Friend Shared Property InstallationDate() As String
        Get
            Return _InstallationDate
        End Get
        Set(ByVal Value As String)
            _InstallationDate = Value
        End Set
    End Property
    Friend Shared Property RegisterStatus() As String
        Get
            Return _RegisterStatus
        End Get
        Set(ByVal Value As String)
            _RegisterStatus = Value
        End Set
    End Property
    ''' <summary>
    ''' Opens the subkey with write access. If the subkey is missing, it is created and seeded with
    ''' the current in-memory values and CurrentDate, so the installation date is recorded only on
    ''' the first run. Each value is then read back, falling back to the in-memory value when it is
    ''' absent. Any failure returns False with no message, for example when the process lacks write
    ''' access to HKLM.
    ''' </summary>
    Friend Shared Function Read_Register() As Boolean

        Try
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(KeyName, True)

            If key Is Nothing Then
                key = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
                key.CreateSubKey("LANRERO")
                key.Close()

                key = Registry.LocalMachine.OpenSubKey(KeyName, True)
                key.SetValue("DEVICEID", _DeviceID)
                key.SetValue("Name", _Name)
                key.SetValue("Mobile", _Mobile)
                key.SetValue("Email", _Email)
                key.SetValue("CompanyCode", _CompanyCode)
                key.SetValue("InstallationDate", LANRERO.CurrentDate)
                key.SetValue("RegisterStatus", _RegisterStatus)
            End If

            _DeviceID = CStr(key.GetValue("DEVICEID", _DeviceID))
            _Name = CStr(key.GetValue("Name", _Name))
            _Mobile = CStr(key.GetValue("Mobile", _Mobile))
            _Email = CStr(key.GetValue("Email", _Email))
            _CompanyCode = CStr(key.GetValue("CompanyCode", _CompanyCode))
            ' A record missing InstallationDate reads as today's date, so it never comes back
            ' empty.
            _InstallationDate = CStr(key.GetValue("InstallationDate", LANRERO.CurrentDate))
            _RegisterStatus = CStr(key.GetValue("RegisterStatus", _RegisterStatus))
            key.Close()

            Result = True
        Catch ex As Exception
            Result = False
        End Try
        Return Result

    End Function
    ''' <summary>
    ''' Overwrites every stored value, including InstallationDate, which is reset to CurrentDate
    ''' each time this runs.
    ''' </summary>
    Friend Shared Function Software_Register() As Boolean

        Try
            ' CreateSubKey opens the key if it already exists. Its returned key is discarded and
            ' the key is reopened writable.
            Registry.LocalMachine.CreateSubKey(KeyName)
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(KeyName, True)

            key.SetValue("DEVICEID", _DeviceID)
            key.SetValue("Name", _Name)
            key.SetValue("Mobile", _Mobile)
            key.SetValue("Email", _Email)
            key.SetValue("CompanyCode", _CompanyCode)
            key.SetValue("InstallationDate", LANRERO.CurrentDate)
            key.SetValue("RegisterStatus", _RegisterStatus)
            key.Close()

            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Software_Register", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result

    End Function
    ''' <summary>
    ''' Persists only RegisterStatus and leaves the other stored values untouched.
    ''' </summary>
    Friend Shared Function Update_RegisterStatus() As Boolean

        Try
            Registry.LocalMachine.CreateSubKey(KeyName)
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(KeyName, True)

            key.SetValue("RegisterStatus", _RegisterStatus)

            key.Close()

            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Update_RegisterStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result

    End Function
    ''' <summary>
    ''' Removes the whole subkey tree. If the subkey is absent, DeleteSubKeyTree throws, which shows
    ''' an error and returns False. The next Read_Register recreates the subkey with a fresh
    ''' installation date.
    ''' </summary>
    Friend Shared Function Delete_Register() As Boolean

        Try
            Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            key.DeleteSubKeyTree("LANRERO")
            key.Close()

            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Delete_Register", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result

    End Function
    Friend Shared Function Verify_Register(ByVal xMachineID As String, ByVal xRegisterCode As String) As Boolean
        Try
            Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Verify_Register", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
    ''' <summary>
    ''' An empty name shows a warning and returns "". Otherwise the name is uppercased, and AID
    ''' starts as the sum of each character code times its 1-based position; "AB" gives 65*1 + 66*2
    ''' = 197. Each of 12 rounds XORs two salt characters, the current name character and (AID+j)
    ''' Mod 200 into one value. For single-byte characters that value is below 256, so it becomes
    ''' two hex digits, giving 24 digits split into three groups of eight.
    ''' </summary>
    Private Shared Function Generate_Register_Key(ByVal AUserName As String) As String
        Dim j, i2, i3, AID As Integer
        Dim s As String = ""
        Dim t As String = ""


        If AUserName = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please input the user name."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Generate_Register_Key = "" : Exit Function
        End If
        AUserName = UCase(AUserName)
        i2 = 1
        i3 = 1
        AID = 0
        For j = 1 To Len(AUserName)
            AID = AID + Asc(AUserName.Chars(j - 1)) * j
        Next
        For j = 1 To 12
            ' Round j reads salt characters at zero-based indexes 2j-1 and j-1, so round 12
            ' reaches index 23.
            s = Hex(Asc(FUniqueID.Chars(j * 2 - 1)) Xor Asc(FUniqueID.Chars(j - 1)) Xor Asc(AUserName.Chars(i2 - 1)) Xor ((AID + j) Mod 200))
            If s.Length = 1 Then s = "0" & s
            t = t & s
            ' AID grows by the name character XOR j. For "AB" after round 1 this is 197 + (65 Xor
            ' 1) = 261, so round 2 uses (261+2) Mod 200 = 63.
            AID = AID + (Asc(AUserName.Chars(i2 - 1)) Xor j)
            i2 = i2 + 1
            i3 = i3 + 1
            ' The name index wraps to its first character, so names shorter than 12 characters are
            ' cycled through.
            If (i2 > Len(AUserName)) Then i2 = 1
            If (i3 > Len(mxInternalPassword)) Then i3 = 1
        Next
        If Len(t) > 24 Then t = Mid(t, 1, 24)
        Generate_Register_Key = Mid(t, 1, 8) & "-" & Mid(t, 9, 8) & "-" & Mid(t, 17, 8)
    End Function
    Private Shared Function Verify_ExpireDate() As Boolean

        Verify_ExpireDate = False

    End Function
    ''' <summary>
    ''' CreateSubKey opens or creates the subkey writable in one step. This marks the record with
    ''' status "E" and stamps RegisterDate with CurrentDate.
    ''' </summary>
    Private Shared Function Software_Expired() As Boolean
        Dim tmp_date As String = CV.StringDateEN(Today)
        Try

            Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey(KeyName)
            key.SetValue("RegisterStatus", "E")
            key.SetValue("RegisterDate", LANRERO.CurrentDate)
            key.Close()
            Result = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Software_Expired")
            Result = False
        End Try
        Return Result
    End Function

End Class
