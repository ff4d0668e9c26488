' Stores one INI file path and reads and writes key values in that file. Reads go through a
' managed line-by-line parser that mimics the profile API, and writes go through the kernel32
' WritePrivateProfileStringA call. Each ReadINIFile overload hands the parser a 255-space buffer,
' lets it write the value and a terminating null, then returns the text before that null.
' Overloads that take a FileName store it in mFileName first, so later calls without a path use
' that same file.
Imports System.Runtime.InteropServices

Friend Class clsReadWriteINI

    'local variable(s) to hold property value(s)
    Private mFileName As String 'local copy
    ''' <summary>
    ''' Reads the file as the profile API does, so that it also runs where there is no kernel32:
    ''' section and key names match without case, the value is trimmed and loses one pair of
    ''' enclosing quotes, and a missing file, section or key gives lpDefault. At most nSize - 1
    ''' characters are copied into lpReturnedString, ended by a null; the count is returned.
    ''' </summary>
    Private Shared Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As _
    String, ByVal lpDefault As String, ByRef lpReturnedString As String, _
    ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        ' Value starts as lpDefault, so a missing file, section or key leaves the default in
        ' place.
        Dim Value As String = lpDefault
        Dim InSection As Boolean = False
        If System.IO.File.Exists(lpFileName) Then
            For Each Line As String In System.IO.File.ReadAllLines(lpFileName, System.Text.Encoding.Default)
                Line = Line.Trim
                If Line.StartsWith("[") AndAlso Line.EndsWith("]") Then
                    ' Every header line resets InSection, so keys are matched only under a header
                    ' whose name matches.
                    InSection = String.Equals(Line.Substring(1, Line.Length - 2).Trim, lpApplicationName, StringComparison.OrdinalIgnoreCase)
                ElseIf InSection AndAlso Line.Contains("=") AndAlso _
                    String.Equals(Line.Substring(0, Line.IndexOf("=")).Trim, lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                    ' The line is split at its first "=", so the value may itself contain "=":
                    ' "Path = a=b" yields "a=b". The loop stops at the first matching key.
                    Value = Line.Substring(Line.IndexOf("=") + 1).Trim
                    ' The length test keeps a lone quote character as the value instead of
                    ' stripping it to nothing. Mismatched quotes such as 'x" are left intact.
                    If Value.Length >= 2 AndAlso (Value.StartsWith("""") AndAlso Value.EndsWith("""") OrElse Value.StartsWith("'") AndAlso Value.EndsWith("'")) Then
                        Value = Value.Substring(1, Value.Length - 2)
                    End If
                    Exit For
                End If
            Next
        End If
        ' With the 255-character buffer from ReadINIFile, at most 254 characters are kept.
        If Value.Length > nSize - 1 Then Value = Value.Substring(0, nSize - 1)
        ' The value and a null overwrite the start of the buffer and the remaining padding is
        ' appended, so the buffer keeps its original length.
        lpReturnedString = Value & Chr(0) & lpReturnedString.Substring(Value.Length + 1)
        Return Value.Length
    End Function

    ''' <summary>
    ''' The Integer result is ignored by both WriteINIFile overloads.
    ''' </summary>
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
            ' The comparison trims Value, but the untrimmed text is what gets stored.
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
        ' This overwrites the stored path, so later calls without a FileName target this file.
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
        KeyValue = Space$(255)
        KeyValueSize = Len(KeyValue)
        ' Passing an empty default makes a missing key read back as "".
        Rtn = GetPrivateProfileString(SectionName, KeyName, "", KeyValue, _
                KeyValueSize, mFileName)
        ' For a value "abc", the buffer is "abc", a null, then 251 spaces. InStr returns 4, so
        ' Left keeps 3 characters.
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
        Rtn = GetPrivateProfileString(SectionName, KeyName, DefaultValue, _
        KeyValue, KeyValueSize, mFileName)
        ReadINIFile = Left(KeyValue, InStr(KeyValue, Chr(0)) - 1)
    End Function

    Public Function ReadINIFile(ByVal SectionName As String, _
                ByVal KeyName As String, ByVal DefaultValue As _
                String, ByVal FileName As String) As String
        ' This replaces the stored path before reading, as the matching WriteINIFile overload
        ' does.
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
