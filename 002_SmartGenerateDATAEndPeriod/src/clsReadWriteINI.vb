Imports System.Runtime.InteropServices

Friend Class clsReadWriteINI

    'local variable(s) to hold property value(s)
    Private mFileName As String 'local copy
    ''' <summary>
    ''' ANSI entry point. A Declare without a charset modifier marshals strings as ANSI, and the
    ''' read value is copied back into the buffer string passed in.
    ''' </summary>
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As _
    String, ByVal lpDefault As String, ByVal lpReturnedString As String, _
    ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias _
    "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, ByVal lpString As String, _
    ByVal lpFileName As String) As Integer


#Region " CONSTRUCOTRS "
    Public Sub New()
        MyBase.New()
        'initialize local variable(s)
        mFileName = ""
    End Sub
#End Region


#Region " PROPRTIES "

    Public Property FileName() As String

        Get
            'Get FileName 
            Return mFileName
        End Get

        Set(ByVal Value As String)
            If Value.Trim <> mFileName Then
                'set FileName
                mFileName = Value
            End If
        End Set

    End Property

#End Region

#Region " WRTE INI"

    Public Sub WriteINIFile(ByVal SectionName As String, ByVal KeyName As String, ByVal KeyValue As String)
        WritePrivateProfileString(SectionName, KeyName, KeyValue, mFileName)
    End Sub

    Public Sub WriteINIFile(ByVal SectionName As String, ByVal KeyName As String, _
                ByVal KeyValue As String, ByVal FileName As String)
        ' Keeps this path, so later calls without a file name also use this file.
        mFileName = FileName
        WritePrivateProfileString(SectionName, KeyName, KeyValue, mFileName)
    End Sub

#End Region

#Region " READ INI File "
    Public Function ReadINIFile(ByVal SectionName As String, _
                ByVal KeyName As String) As String
        Dim KeyValue As String
        Dim Rtn As Short
        Dim KeyValueSize As Integer
        ' 255 characters hold at most 254 value characters plus the null, so longer values come
        ' back truncated.
        KeyValue = Space$(255)
        KeyValueSize = Len(KeyValue)
        Rtn = GetPrivateProfileString(SectionName, KeyName, "", KeyValue, _
                KeyValueSize, mFileName)
        ' The API ends the value with a null inside the space-filled buffer, so cutting before the
        ' first null drops the padding. For example, "ABC" gives InStr 4, so Left takes 3
        ' characters.
        ReadINIFile = Left(KeyValue, InStr(KeyValue, Chr(0)) - 1)
    End Function

    Public Function ReadINIFile(ByVal SectionName As String, _
                ByVal KeyName As String, ByVal DefaultValue As _
                String) As String
        Dim KeyValue As String
        Dim Rtn As Short
        Dim KeyValueSize As Integer
        KeyValue = Space$(255)
        KeyValueSize = Len(KeyValue)
        ' A missing key returns DefaultValue instead.
        Rtn = GetPrivateProfileString(SectionName, KeyName, DefaultValue, _
        KeyValue, KeyValueSize, mFileName)
        ReadINIFile = Left(KeyValue, InStr(KeyValue, Chr(0)) - 1)
    End Function

    Public Function ReadINIFile(ByVal SectionName As String, _
                ByVal KeyName As String, ByVal DefaultValue As _
                String, ByVal FileName As String) As String
        ' Keeps this path, so later calls without a file name also read this file.
        mFileName = FileName
        Dim KeyValue As String
        Dim Rtn As Short
        Dim KeyValueSize As Integer
        KeyValue = Space$(255)
        KeyValueSize = Len(KeyValue)
        Rtn = GetPrivateProfileString(SectionName, KeyName, DefaultValue, _
            KeyValue, KeyValueSize, mFileName)
        ReadINIFile = Left(KeyValue, InStr(KeyValue, Chr(0)) - 1)
    End Function

#End Region

End Class
