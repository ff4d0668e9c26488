''' <summary>
''' Reads and writes INI values through the ANSI Win32 profile functions. Every call uses mFileName.
''' The overloads that take FileName also replace mFileName for all later calls.
''' </summary>
Friend Class clsReadWriteINI

    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" ( _
       ByVal lpApplicationName As String, ByVal lpKeyName As String, _
       ByVal lpDefault As String, ByVal lpReturnedString As String, _
       ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias _
       "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
       ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Private mFileName As String = ""

    Public Property FileName() As String
        Get
            Return mFileName
        End Get
        Set(ByVal Value As String)

            ' The comparison trims the new value, but the stored value is not trimmed. For
            ' example, setting "a.ini " while the name is "a.ini" keeps "a.ini".
            If Not Value.Trim = mFileName Then

                mFileName = Value
            End If
        End Set
    End Property

    Public Sub WriteINIFile(ByVal SectionName As String, ByVal KeyName As String, ByVal KeyValue As String)

        ' A file name without a path is resolved by Windows in the Windows directory, not the
        ' application folder.
        WritePrivateProfileString(SectionName, KeyName, KeyValue, mFileName)

    End Sub

    Public Sub WriteINIFile(ByVal SectionName As String, ByVal KeyName As String, ByVal KeyValue As String, ByVal FileName As String)

        mFileName = FileName
        WritePrivateProfileString(SectionName, KeyName, KeyValue, mFileName)

    End Sub

    Public Function ReadINIFile(ByVal SectionName As String, ByVal KeyName As String) As String

        Dim strKeyValue As String
        Dim strTemp As String
        Dim iLen As Integer
        Dim iResult As Short

        ' Uses a fixed 255-character buffer. The API truncates longer values to fit the buffer and
        ' always null-terminates the result.
        strTemp = Space(255)
        iLen = Len(strTemp)
        iResult = GetPrivateProfileString(SectionName, KeyName, "", strTemp, iLen, mFileName)
        ' The value ends at the first null character. A missing key returns the empty default.
        strKeyValue = Microsoft.VisualBasic.Left(strTemp, InStr(strTemp, Chr(0)) - 1)


        Return strKeyValue

    End Function

    Public Function ReadINIFile(ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String) As String

        Dim strKeyValue As String
        Dim strTemp As String
        Dim iLen As Integer
        Dim iResult As Short

        strTemp = Space(255)
        iLen = Len(strTemp)
        ' DefaultValue is returned when the section or key does not exist.
        iResult = GetPrivateProfileString(SectionName, KeyName, DefaultValue, strTemp, iLen, mFileName)
        strKeyValue = Microsoft.VisualBasic.Left(strTemp, InStr(strTemp, Chr(0)) - 1)


        Return strKeyValue

    End Function

    Public Function ReadINIFile(ByVal SectionName As String, ByVal KeyName As String, ByVal DefaultValue As String, ByVal FileName As String) As String

        Dim strKeyValue As String
        Dim strTemp As String
        Dim iLen As Integer
        Dim iResult As Short

        mFileName = FileName
        strTemp = Space(255)
        iLen = Len(strTemp)
        iResult = GetPrivateProfileString(SectionName, KeyName, DefaultValue, strTemp, iLen, mFileName)
        strKeyValue = Microsoft.VisualBasic.Left(strTemp, InStr(strTemp, Chr(0)) - 1)

        Return strKeyValue

    End Function

End Class
