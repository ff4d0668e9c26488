''' <summary>
''' Shared helpers used across the program: quoting text for SQL literals, binding combo boxes,
''' running commands against one Excel workbook, normalising database field values, and formatting
''' or parsing dates, keystrokes and barcode check digits. The Excel helpers all work on
''' p_xlsConnection, p_xlsTransaction and p_xlsTrans from mDeclaration. They are called in order:
''' OpenExcelConnection, optionally BeginXlsTrans, cmdExecute as often as needed, then CommitXls or
''' RollbackXls, then CloseExcelConnection. Most LANRERO date helpers read the yyyy/MM/dd text built
''' by ConvertDateToLANREROFormat. RevertDateFromLANREROFormat also depends on the Windows calendar
''' setting read by GetCalendarType.
''' </summary>
Module mFunction
    ''' <summary>
    ''' Doubles every single quote, then wraps the result in quotes, so O'Neil becomes 'O''Neil' and
    ''' an empty string becomes ''.
    ''' </summary>
    Public Function CSQ(ByVal Expresstion As String) As String
        CSQ = Replace(Expresstion, "'", "''")
        CSQ = "'" & CSQ & "'"
    End Function
    ''' <summary>
    ''' Gives exactly the same result as CSQ.
    ''' </summary>
    Public Function CSQuot(ByVal Expresstion As String) As String
        CSQuot = Replace(Expresstion, "'", "''")
        CSQuot = "'" & CSQuot & "'"
    End Function
    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource, so both are already in place when
    ''' the table is attached.
    ''' </summary>
    Public Sub CreateComboDB(ByRef MyComboBox As System.Windows.Forms.ComboBox, ByVal DataSource As System.Data.DataTable, ByVal DisplayMember As String, ByVal BoundColumn As String)
        With MyComboBox
            .DisplayMember = DisplayMember 'display member ชื่อ field ที่ต้องการให้แสดง
            .ValueMember = BoundColumn
            .DataSource = DataSource
        End With
    End Sub

    'xls file
    Public Sub BeginXlsTrans()
        ' A second call while a transaction is open does nothing, so only one transaction exists
        ' at a time; p_xlsConnection must already be open.
        If Not p_xlsTrans Then
            p_xlsTransaction = p_xlsConnection.BeginTransaction()
            p_xlsTrans = True
        End If
    End Sub

    'xls file
    Public Sub RollbackXls()
        ' Does nothing when no transaction is open; otherwise it clears both the flag and the
        ' reference so the next BeginXlsTrans starts a new one.
        If p_xlsTrans Then
            p_xlsTransaction.Rollback()
            p_xlsTrans = False
            p_xlsTransaction = Nothing
        End If
    End Sub
    'xls file
    Public Sub CommitXls()
        ' Mirrors RollbackXls: it does nothing without an open transaction and resets the same two
        ' members after committing.
        If p_xlsTrans Then
            p_xlsTransaction.Commit()
            p_xlsTrans = False
            p_xlsTransaction = Nothing
        End If
    End Sub
    'xls file
    Public Function cmdExecute(ByVal cmd As System.Data.OleDb.OleDbCommand, ByVal sql As String) As Integer
        Try
            With cmd
                .Connection = p_xlsConnection
                .CommandText = sql
                .CommandType = CommandType.Text
                ' ADO.NET requires a command to carry the pending local transaction of its
                ' connection, so without this, execution fails while a transaction is open.
                If p_xlsTrans Then .Transaction = p_xlsTransaction
            End With
            Return cmd.ExecuteNonQuery
        Catch ex As System.Data.OleDb.OleDbException
            System.Windows.Forms.MessageBox.Show("Error : " & ex.Message & " : " & ex.StackTrace, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' DBNull becomes 0 for numeric kinds and "" for text and date kinds. Numeric text goes through
    ''' Val, which reads only the leading number, so "12abc" gives 12. CInt then rounds half to
    ''' even, so "2.5" gives 2. typeBit and typeBoolean produce identical results.
    ''' </summary>
    Public Function FieldValue(ByVal Value As Object, Optional ByVal FieldType As TypeOfField = TypeOfField.typeString) As Object
        Select Case FieldType
            Case TypeOfField.typeBit
                If IsDBNull(Value) Then
                    FieldValue = 0
                Else
                    FieldValue = CInt(Val(Value))
                End If
            Case TypeOfField.typeIntegerOrLong
                If IsDBNull(Value) Then
                    FieldValue = 0
                Else
                    FieldValue = CLng(Val(Value))
                End If
            Case TypeOfField.typeSingleOrDouble
                If IsDBNull(Value) Then
                    FieldValue = 0
                Else
                    FieldValue = Val(Value)
                End If
            Case TypeOfField.typeString
                If IsDBNull(Value) Or Value.GetType.ToString.Trim.Length = 0 Then
                    FieldValue = ""
                Else
                    ' Non-null values are returned as they are, without conversion to String.
                    FieldValue = Value
                End If
            Case TypeOfField.typeBoolean
                If IsDBNull(Value) Then
                    FieldValue = 0
                Else
                    FieldValue = CInt(Val(Value))
                End If
            Case TypeOfField.typeDateTime
                If IsDBNull(Value) Then
                    FieldValue = ""
                Else
                    ' The result is day/month/four-digit year with zero padding. The "/" follows
                    ' the culture's date separator, because Format uses .NET custom date
                    ' formatting.
                    FieldValue = Format(Value, "dd/MM/yyyy")
                End If
            Case TypeOfField.typeString2Date
                If IsDBNull(Value) Then
                    FieldValue = ""
                Else
                    ' Expects yyyyMMdd text, taking the year from characters 1-4, the month from
                    ' 5-6 and the day from the last two. Non-digit text makes CInt throw.
                    FieldValue = Format(DateSerial(CInt(Left(Value, 4)), CInt(Mid(Value, 5, 2)), CInt(Right(Value, 2))), "dd/MM/yyyy")
                End If
        End Select
    End Function
    ''' <summary>
    ''' "E" keeps the Gregorian year, and "T" adds 543 to give a Thai Buddhist Era year. Any other
    ''' character leaves the result as Nothing.
    ''' </summary>
    Public Function ConvertDateFormatCE(ByVal SourceDate As Date, Optional ByVal Type As Char = "E"c) As String
        Select Case Type
            Case "E"c
                ConvertDateFormatCE = Format(SourceDate.Day, "00") & "/" & Format(SourceDate.Month, "00") & "/" & SourceDate.Year.ToString
            Case "T"c
                ConvertDateFormatCE = Format(SourceDate.Day, "00") & "/" & Format(SourceDate.Month, "00") & "/" & (SourceDate.Year + 543).ToString
        End Select
    End Function

#Region "Function Open - Close Excel "
    ''' <summary>
    ''' Returns True once the connection is open. On failure it shows a message and returns False,
    ''' and p_xlsConnection then holds an unopened connection object.
    ''' </summary>
    Public Function OpenExcelConnection(ByVal xlsFileName As String) As Boolean
        OpenExcelConnection = True
        Try
            p_xlsConnection = New System.Data.OleDb.OleDbConnection(p_xlsstrConnection & xlsFileName)
            p_xlsConnection.Open()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("มีข้อผิดพลาด ไม่สามารถเปิดไฟล์ Excel ได้ !!", "Error Conection", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            OpenExcelConnection = False
        End Try
    End Function
    Public Sub CloseExcelConnection()
        Try
            ' Only an open connection is closed and disposed. If p_xlsConnection is Nothing, the
            ' resulting exception is caught and reported through the same message box.
            If p_xlsConnection.State = ConnectionState.Open Then
                p_xlsConnection.Close()
                p_xlsConnection.Dispose()
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("มีข้อผิดพลาด ไม่สามารถปิดไฟล์ Excel ได้ !!", "Error Conection", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Functions for Date data handling"
    ''' <summary>
    ''' Reads yyyy/MM/dd text and returns the day, " - " and a Thai month abbreviation; the year is
    ''' read but not used. A month outside 01-12 leaves strMon as Nothing, so the text ends in " -
    ''' ".
    ''' </summary>
    Public Function ConvertDateLANREROFormatToOMEGAFormat(ByVal txtDate As String) As String
        Dim strYear As String
        Dim strMonth As String
        Dim strMon As String
        Dim strDate As String
        strYear = Left(txtDate, 4)
        strMonth = Mid(txtDate, 6, 2)
        strDate = Right(txtDate, 2)

        Select Case strMonth
            Case "01"
                strMon = "ม.ค."
            Case "02"
                strMon = "ก.พ."
            Case "03"
                strMon = "มี.ค."
            Case "04"
                strMon = "เม.ย."
            Case "05"
                strMon = "พ.ค."
            Case "06"
                strMon = "มิ.ย."
            Case "07"
                strMon = "ก.ค."
            Case "08"
                strMon = "ส.ค."
            Case "09"
                strMon = "ก.ย."
            Case "10"
                strMon = "ต.ค."
            Case "11"
                strMon = "พ.ย."
            Case "12"
                strMon = "ธ.ค."

        End Select
        ConvertDateLANREROFormatToOMEGAFormat = strDate & " - " & strMon
    End Function
    ''' <summary>
    ''' Always pads to four year digits, giving fixed positions: month at characters 6-7 and day at
    ''' the last two.
    ''' </summary>
    Public Function ConvertDateToLANREROFormat(ByVal SourceDate As Date) As String
        ' This yyyy/MM/dd form is the input that the LANRERO conversion functions below read.
        ConvertDateToLANREROFormat = SourceDate.Year.ToString("0000") & "/" & Format(SourceDate.Month, "00") & "/" & Format(SourceDate.Day, "00")
    End Function

    Public Function RevertDateFromLANREROFormat(ByVal txtDate As String) As Date
        Dim strYear As String
        Dim strMonth As String
        Dim strDate As String
        strYear = Left(txtDate, 4)
        strMonth = Mid(txtDate, 6, 2)
        strDate = Right(txtDate, 2)
        ' When the registry calendar type is 7, 543 is added to the year before building the date.
        ' Text that is not numeric makes Convert.ToInt16 throw.
        If GetCalendarType() = 7 Then
            RevertDateFromLANREROFormat = DateSerial(Convert.ToInt16(strYear) + 543, Convert.ToInt16(strMonth), Convert.ToInt16(strDate))
        Else
            RevertDateFromLANREROFormat = DateSerial(Convert.ToInt16(strYear), Convert.ToInt16(strMonth), Convert.ToInt16(strDate))
        End If

    End Function
    ''' <summary>
    ''' Keeps only the last two year digits, giving yyMMdd.
    ''' </summary>
    Public Function ConvertDateToYYMMDDFormat(ByVal SourceDate As Date) As String
        ConvertDateToYYMMDDFormat = Right(SourceDate.Year.ToString, 2) & Format(SourceDate.Month, "00") & Format(SourceDate.Day, "00")
    End Function
    ''' <summary>
    ''' Produces "_yyyyMMdd_HHmm" with a leading underscore and a 24-hour hour.
    ''' </summary>
    Public Function ConvertDateTimeTo_YYMMDD_HHMM_Format(ByVal iDateTime As Date) As String
        ConvertDateTimeTo_YYMMDD_HHMM_Format = "_" & iDateTime.Year.ToString & Format(iDateTime.Month, "00") & Format(iDateTime.Day, "00") & "_" & Format(iDateTime.Hour, "00") & Format(iDateTime.Minute, "00")
    End Function
    ''' <summary>
    ''' Gives ddMMyyyy without separators, identical to ConvertDateToBAANFormat.
    ''' </summary>
    Public Function ConvertDateToDDMMYYYYFormat(ByVal SourceDate As Date) As String
        ConvertDateToDDMMYYYYFormat = Format(SourceDate.Day, "00") & Format(SourceDate.Month, "00") & SourceDate.Year.ToString
    End Function
#End Region

#Region "Functions for Date to Baan data format"
    Public Function ConvertDateToBAANFormat(ByVal SourceDate As Date) As String
        ConvertDateToBAANFormat = Format(SourceDate.Day, "00") & Format(SourceDate.Month, "00") & SourceDate.Year.ToString
    End Function
    Public Function ConvertTimeToBAANFormat(ByVal SourceDate As Date) As String
        ConvertTimeToBAANFormat = Format(SourceDate.Hour, "00") & Format(SourceDate.Minute, "00")
    End Function
    ''' <summary>
    ''' Characters 3-4 of yyyy/MM/dd are the last two year digits, so the result is yyMMdd.
    ''' </summary>
    Public Function ConvertDateLANREROFormatToBAANFormat(ByVal txtDate As String) As String
        Dim nYear As String
        Dim nMonth As String
        Dim nDate As String
        nYear = Mid(txtDate, 3, 2)
        nMonth = Mid(txtDate, 6, 2)
        nDate = Right(txtDate, 2)

        ConvertDateLANREROFormatToBAANFormat = nYear & nMonth & nDate
    End Function
#End Region

#Region "Functions for Date to BUS.Branch data format"
    Public Function ConvertDateLANREROFormatToBUSFormat(ByVal txtDate As String) As String
        'NSProxy, Branch receive date format ยย-เดือน-วันที่ 
        Dim strYear As String
        Dim strMonth As String
        Dim strDate As String
        strYear = Left(txtDate, 4)
        strMonth = Mid(txtDate, 6, 2)
        strDate = Right(txtDate, 2)
        ' Only drops the separators, so the result matches ConvertDateToBUSFormat for the same
        ' date.
        ConvertDateLANREROFormatToBUSFormat = strYear & strMonth & strDate

    End Function
    Public Function ConvertDateToBUSFormat(ByVal SourceDate As Date) As String
        ConvertDateToBUSFormat = SourceDate.Year.ToString & Format(SourceDate.Month, "00") & Format(SourceDate.Day, "00")
    End Function
#End Region

#Region "System Functions"
    ''' <summary>
    ''' Meant for a KeyPress handler; setting e.Handled discards the key. Backspace (8) and Enter
    ''' (13) pass, and digits 48-57 match no case and pass too. Other characters are blocked, except
    ''' "." (46) when IsDecimal is set and the box has no "." yet.
    ''' </summary>
    Public Sub FilterNumeric(ByRef iTextBox As System.Windows.Forms.TextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs, ByVal IsDecimal As Boolean)

        Select Case Asc(e.KeyChar)
            Case 8, 13
            Case Is < 48, Is > 57
                If e.KeyChar = Chr(46) Then
                    If IsDecimal = True Then
                        ' InStr returns a positive position when a "." is already present, which
                        ' counts as True.
                        If InStr(iTextBox.Text, e.KeyChar, CompareMethod.Text) Then
                            e.Handled = True
                        End If
                    Else
                        e.Handled = True
                    End If
                Else
                    e.Handled = True
                End If
        End Select

    End Sub
#End Region

#Region "Bar Code Checking function"
    ''' <summary>
    ''' Odd positions 1, 3, 5 and 7 are weighted 3 and even positions 1, and the check digit is (10
    ''' - last digit of the sum) mod 10. For "1234567": odd 1+3+5+7=16, times 3 is 48, plus even
    ''' 2+4+6=12 gives 60, so the check digit is 0. Digits convert implicitly from Mid, so a
    ''' non-digit character throws.
    ''' </summary>
    Public Function CalPariryDigitEAN8(ByVal iBarcode As String) As String
        Dim i As Integer
        Dim SumOdd As Integer = 0
        Dim SumEven As Integer = 0
        Dim Sum As Integer
        Dim Digit As Integer
        For i = 1 To 7
            If i Mod 2 Then
                Digit = Mid(iBarcode, i, 1)
                SumOdd = SumOdd + Digit
            End If
        Next
        SumOdd = SumOdd * 3
        For i = 1 To 7
            If i Mod 2 = 0 Then
                Digit = Mid(iBarcode, i, 1)
                SumEven = SumEven + Digit
            End If
        Next
        Sum = SumOdd + SumEven
        ' Str puts a leading space before positive numbers, so Right(…, 1) is always the units
        ' digit.
        Digit = Right(Str(Sum), 1)
        Digit = 10 - Digit
        If Digit = 10 Then Digit = 0
        Return Trim(Str(Digit))
    End Function

    ''' <summary>
    ''' Uses the opposite weighting to EAN-8: odd positions count once and even positions three
    ''' times. For "123456789012": odd digits sum to 26 and even to 22, and 26+66=92, so the check
    ''' digit is 10-2=8.
    ''' </summary>
    Public Function CalPariryDigitEAN13(ByVal iBarcode As String) As String
        Dim i As Integer
        Dim SumOdd As Integer = 0
        Dim SumEven As Integer = 0
        Dim Sum As Integer
        Dim Digit As Integer
        For i = 1 To 12
            If i Mod 2 = 0 Then
                Digit = Mid(iBarcode, i, 1)
                SumEven = SumEven + Digit
            End If
        Next
        SumEven = SumEven * 3
        For i = 1 To 12
            If i Mod 2 Then
                Digit = Mid(iBarcode, i, 1)
                SumOdd = SumOdd + Digit
            End If
        Next
        Sum = SumOdd + SumEven
        Digit = Right(Str(Sum), 1)
        Digit = 10 - Digit
        If Digit = 10 Then Digit = 0
        Return Trim(Str(Digit))
    End Function

    ''' <summary>
    ''' Only an 8-character code is checked. 7 characters or an empty string pass without a check,
    ''' and any other length fails.
    ''' </summary>
    Public Function ValidateEAN8(ByVal iBarcode As String) As Boolean
        Select Case Len(iBarcode)
            Case 8
                If Right(iBarcode, 1) <> CalPariryDigitEAN8(Left(iBarcode, 7)) Then
                    Return False
                End If
            Case 7, 0
                'skip
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Only a 13-character code is checked. 12 characters or an empty string pass unchecked, and
    ''' other lengths fail.
    ''' </summary>
    Public Function ValidateEAN13(ByVal iBarcode As String) As Boolean
        Select Case Len(iBarcode)
            Case 13
                If Right(iBarcode, 1) <> CalPariryDigitEAN13(Left(iBarcode, 12)) Then
                    Return False
                End If
            Case 12, 0
                'skip
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Unlike the EAN validators, an 11-character code without a check digit fails; only empty text
    ''' is skipped.
    ''' </summary>
    Public Function ValidateUPCA(ByVal iBarcode As String) As Boolean
        Select Case Len(iBarcode)
            Case 12
                ' UPC-A carries the same check digit as the EAN-13 code formed by a leading 0.
                If Right(iBarcode, 1) <> CalPariryDigitEAN13("0" & Left(iBarcode, 11)) Then
                    Return False
                End If
            Case 0
                'skip
            Case Else
                Return False
        End Select
        Return True
    End Function
#End Region

#Region "Functions for checking Control Panel Calendar type"
    ''' <summary>
    ''' Reads iCalendarType under HKCU\Control Panel\International as text and converts it to Int16.
    ''' The sShortDate value is read but unused. A missing value gives the "" default, which cannot
    ''' convert and throws.
    ''' </summary>
    Public Function GetCalendarType() As Int16
        Dim rsa As Object
        Dim iCalendarType As String
        Dim ShortType As String
        'เช็คปฎิทิน
        rsa = Microsoft.Win32.Registry.CurrentUser
        Using intlKey As Microsoft.Win32.RegistryKey = CType(rsa.OpenSubKey("Control Panel\international", False), Microsoft.Win32.RegistryKey)
            ShortType = intlKey.GetValue("sShortDate", "")
            iCalendarType = intlKey.GetValue("iCalendarType", "")
        End Using
        Return CType(iCalendarType, Int16)
    End Function
#End Region

End Module
