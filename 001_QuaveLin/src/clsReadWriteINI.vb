''' <summary>
''' Reads and writes INI values through the profile functions below. Every call uses mFileName.
''' The overloads that take FileName also replace mFileName for all later calls.
''' </summary>
Friend Class clsReadWriteINI

    ''' <summary>
    ''' The Win32 profile function in managed code, as the program runs where kernel32 is not: the
    ''' value of KeyName in [ApplicationName] (names compared without case, blanks trimmed), else
    ''' lpDefault, cut to nSize - 1 characters and ended by Chr(0) in lpReturnedString.
    ''' </summary>
    Private Shared Function GetPrivateProfileString( _
       ByVal lpApplicationName As String, ByVal lpKeyName As String, _
       ByVal lpDefault As String, ByRef lpReturnedString As String, _
       ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        ' Stays the default unless a matching key line is found, which covers a missing file, a
        ' missing section and a missing key alike.
        Dim sValue As String = lpDefault
        Dim sSection As String = ""
        If System.IO.File.Exists(lpFileName) Then
            For Each sLine As String In System.IO.File.ReadAllLines(lpFileName, System.Text.Encoding.Default)
                sLine = sLine.Trim()
                If sLine.StartsWith("[") AndAlso sLine.EndsWith("]") Then
                    ' Every header, matching or not, replaces sSection, so key lines count only
                    ' while the latest header names the wanted section; a section name that
                    ' appears twice is searched in both places.
                    sSection = sLine.Substring(1, sLine.Length - 2).Trim()
                ElseIf sLine.Contains("=") AndAlso String.Compare(sSection, lpApplicationName, True) = 0 Then
                    If String.Compare(sLine.Substring(0, sLine.IndexOf("=")).Trim(), lpKeyName, True) = 0 Then
                        ' The value is everything after the first =, trimmed: the line ' Path =
                        ' a=b ' gives key Path and value a=b.
                        sValue = sLine.Substring(sLine.IndexOf("=") + 1).Trim()
                        Exit For
                    End If
                End If
            Next
        End If
        ' ReadINIFile passes nSize 255, so at most 254 characters survive, leaving room for the
        ' Chr(0) at which the callers cut.
        If sValue.Length > nSize - 1 Then sValue = sValue.Substring(0, nSize - 1)
        lpReturnedString = sValue & Chr(0)
        Return sValue.Length
    End Function

    ''' <summary>
    ''' Writes KeyName = lpString into [ApplicationName] of the file, adding the key, the section or
    ''' the file where they are missing, as the Win32 profile function does.
    ''' </summary>
    Private Shared Function WritePrivateProfileString(ByVal lpApplicationName As String, _
       ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim lines As New List(Of String)
        ' A missing file starts as an empty list, so the section, the key and the file itself are
        ' all created by the final write.
        If System.IO.File.Exists(lpFileName) Then lines.AddRange(System.IO.File.ReadAllLines(lpFileName, System.Text.Encoding.Default))
        Dim iSection As Integer = -1
        ' iInsert starts just below the matching header and moves below each key line seen in that
        ' section, so a new key lands after the section's last key rather than after trailing
        ' blank lines. With a header at 0, keys at 1 and 2 and a blank at 3, iInsert is 3.
        Dim iInsert As Integer = -1
        For i As Integer = 0 To lines.Count - 1
            Dim sLine As String = lines(i).Trim()
            If sLine.StartsWith("[") AndAlso sLine.EndsWith("]") Then
                ' The next header after the matched section ends the scan, so only the first
                ' section with that name is searched or written.
                If iSection >= 0 Then Exit For
                If String.Compare(sLine.Substring(1, sLine.Length - 2).Trim(), lpApplicationName, True) = 0 Then iSection = i : iInsert = i + 1
            ElseIf iSection >= 0 AndAlso sLine.Contains("=") Then
                If String.Compare(sLine.Substring(0, sLine.IndexOf("=")).Trim(), lpKeyName, True) = 0 Then
                    ' The whole line is replaced with the caller's spelling of the key, and the
                    ' file is rewritten at once.
                    lines(i) = lpKeyName & "=" & lpString
                    System.IO.File.WriteAllLines(lpFileName, lines.ToArray(), System.Text.Encoding.Default)
                    Return 1
                End If
                iInsert = i + 1
            End If
        Next
        If iSection < 0 Then
            ' With no matching section, a header is appended and iInsert is set to the new count,
            ' so Insert adds the key as the last line.
            lines.Add("[" & lpApplicationName & "]")
            iInsert = lines.Count
        End If
        lines.Insert(iInsert, lpKeyName & "=" & lpString)
        System.IO.File.WriteAllLines(lpFileName, lines.ToArray(), System.Text.Encoding.Default)
        Return 1
    End Function

    ''' <summary>
    ''' Empty until set; a read then finds no file and yields the default value.
    ''' </summary>
    Private mFileName As String = ""

    Public Property FileName() As String
        Get
            Return mFileName
        End Get
        Set(ByVal Value As String)

            ' The comparison trims the incoming name, but the name is stored as given.
            If Not Value.Trim = mFileName Then

                mFileName = Value
            End If
        End Set
    End Property

    Public Sub WriteINIFile(ByVal SectionName As String, ByVal KeyName As String, ByVal KeyValue As String)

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

        ' The 255 spaces only fix the size passed as nSize; GetPrivateProfileString replaces
        ' strTemp through ByRef rather than writing into the spaces.
        strTemp = Space(255)
        iLen = Len(strTemp)
        ' Passing an empty default makes a missing key, section or file read as an empty string.
        iResult = GetPrivateProfileString(SectionName, KeyName, "", strTemp, iLen, mFileName)
        ' Cuts at the terminator: for value abc, strTemp is abc & Chr(0), InStr gives 4, and Left
        ' keeps 3 characters.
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
        ' DefaultValue goes through the same 254-character cut as a value found in the file.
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
