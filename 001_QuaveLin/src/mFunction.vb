' Shared helpers for a Windows Forms program: quoting text for SQL literals, escaping LIKE
' patterns, VAT arithmetic, DBNull-tolerant field conversion, fixed date-to-text formats, numeric
' key filtering and EAN/UPC check digits. The Excel routines share the connection p_xlsConnection,
' the flag p_xlsTrans and the transaction p_xlsTransaction. OpenExcelConnection must succeed
' first. BeginXlsTrans then opens at most one transaction, cmdExecute enlists each command in it
' while the flag is set, and CommitXls, RollbackXls or CloseExcelConnection clear the flag. Errors
' are mostly shown in message boxes and turned into neutral return values such as 0, -1 or False.
Imports System.IO.Ports
Imports System.Data.OleDb

Module mFunction
    Public Function CSQ(ByVal Expresstion As String) As String
        'CSQ -> Char String Qoute
        Dim tmp_str As String
        ' Each embedded single quote is doubled so it stays literal inside the quoted result; for
        ' example it's becomes 'it''s'.
        tmp_str = Replace(Expresstion, "'", "''")
        CSQ = "'" & tmp_str & "'"
    End Function
    Public Function CDQ(ByVal Expresstion As String) As String
        'CDQ -> Char Double Qoute
        Dim tmp_str As String
        ' Chr(34) is the double quote, doubled and wrapped the same way CSQ handles single quotes.
        tmp_str = Replace(Expresstion, Chr(34), Chr(34) & Chr(34))
        CDQ = Chr(34) & tmp_str & Chr(34)
    End Function
    ''' <summary>
    ''' Returns pattern text only, without surrounding quotes, so the caller adds the quotes and any
    ''' wildcards it wants around the result.
    ''' </summary>
    Public Function EscapeLikeValue(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In value
            ' Wildcard and bracket characters are wrapped as [c], a one-character set that a LIKE
            ' pattern matches literally; for example 50% becomes 50[%].
            If c = "*"c OrElse c = "%"c OrElse c = "["c OrElse c = "]"c Then
                sb.Append("[").Append(c).Append("]")
            ElseIf c = "'"c Then
                sb.Append("''")
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString
    End Function
    ''' <summary>
    ''' A VATTYPE other than IV or EV matches no case, so the function returns Double's default 0; a
    ''' Nothing VATTYPE throws in ToUpper and is caught below.
    ''' </summary>
    Friend Function Calculate_Vat(ByVal VATTYPE As String, ByVal VatRate As Double, ByVal VatStatus As String, ByVal Amount As Double) As Double
        Try
            Select Case VATTYPE.ToUpper
                Case "IV"

                    If VatStatus = "1" Then
                        ' Extracts the VAT part already contained in Amount: with Amount 107 and
                        ' VatRate 7, 107 * 7 / 107 gives 7.
                        Calculate_Vat = Amount * (VatRate / (100 + VatRate))
                    Else
                        Calculate_Vat = 0
                    End If
                Case "EV"

                    If VatStatus = "1" Then
                        ' Adds VAT on top of Amount: with Amount 100 and VatRate 7, 100 * 0.07
                        ' gives 7.
                        Calculate_Vat = Amount * (VatRate / 100)
                    Else
                        Calculate_Vat = 0
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Calculate_Vat")
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource so the binding uses them as soon as
    ''' the data arrives.
    ''' </summary>
    Public Sub CreateComboDB(ByRef MyComboBox As ComboBox, ByVal DataSource As DataTable, ByVal DisplayMember As String, ByVal BoundColumn As String)
        MyComboBox.DisplayMember = DisplayMember
        MyComboBox.ValueMember = BoundColumn
        MyComboBox.DataSource = DataSource
    End Sub

    'Excel
    Public Sub BeginXlsTrans()
        ' The flag stops a second call from starting a nested transaction on the same connection.
        If Not p_xlsTrans Then
            p_xlsTransaction = p_xlsConnection.BeginTransaction
            p_xlsTrans = True
        End If
    End Sub
    Public Sub RollbackXls()
        If p_xlsTrans Then
            ' The flag and the field are reset after Rollback so a later BeginXlsTrans can start a
            ' new transaction.
            p_xlsTransaction.Rollback()
            p_xlsTrans = False
            p_xlsTransaction = Nothing
        End If
    End Sub
    Public Sub CommitXls()
        If p_xlsTrans Then
            p_xlsTransaction.Commit()
            p_xlsTrans = False
            p_xlsTransaction = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Runs sql on the shared Excel connection and returns the affected row count, or -1 after an
    ''' OleDbException. Other exception types are not caught here and reach the caller.
    ''' </summary>
    Public Function cmdExecute(ByVal cmd As OleDbCommand, ByVal sql As String) As Integer
        Try
            cmd.Connection = p_xlsConnection
            cmd.CommandText = sql
            cmd.CommandType = CommandType.Text
            If p_xlsTrans Then
                ' A command run on a connection with an open transaction has to carry that
                ' transaction, so it is attached only while p_xlsTrans is set.
                cmd.Transaction = p_xlsTransaction
            End If
            Return cmd.ExecuteNonQuery
        Catch ex As OleDbException
            MessageBox.Show("Error : " & ex.Message & " : " & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Turns a DBNull from a data row into 0 or an empty string, depending on FieldType, so callers
    ''' can use the result directly.
    ''' </summary>
    Public Function FieldValue(ByVal Value As Object, Optional ByVal FieldType As TypeOfField = TypeOfField.typeString) As Object
        Select Case FieldType
            Case TypeOfField.typeBit
                If IsDBNull(Value) Then
                    FieldValue = 0
                Else
                    ' Val reads only the leading numeric part, so 12abc gives 12, and CInt then
                    ' rounds any fraction.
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
                If IsDBNull(Value) Or Value.GetType().ToString().Trim().Length = 0 Then
                    FieldValue = ""
                Else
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
                    ' The result is always dd/MM/yyyy text, not a Date value.
                    FieldValue = Format(Value, "dd/MM/yyyy")
                End If
            Case TypeOfField.typeString2Date
                If IsDBNull(Value) Then
                    FieldValue = ""
                Else
                    ' Expects a yyyyMMdd string: the year is taken from the first four characters,
                    ' the month from characters 5 and 6 and the day from the last two.
                    FieldValue = Format(DateSerial(CInt(Left(Value, 4)), CInt(Mid(Value, 5, 2)), CInt(Right(Value, 2))), "dd/MM/yyyy")
                End If
        End Select
    End Function

    Public Function ConvertDateFormatCE(ByVal SourceDate As Date, Optional ByVal Type As Char = "E"c) As String
        Select Case Type
            Case "E"c
                ConvertDateFormatCE = Format(SourceDate.Day, "00") & "/" & Format(SourceDate.Month, "00") & "/" & SourceDate.Year.ToString()
            Case "T"c
                ' T adds 543 to the year, so year 2000 is written as 2543. Any other Type matches
                ' no case and returns Nothing.
                ConvertDateFormatCE = Format(SourceDate.Day, "00") & "/" & Format(SourceDate.Month, "00") & "/" & (SourceDate.Year + 543).ToString()
        End Select
    End Function

    Public Function GetCurrentDateTime(Optional ByVal Type As String = "Now") As String
    End Function

    Public Function OpenConnection() As Boolean
    End Function

    Public Sub CloseConnection()
    End Sub

    Public Function OpenExcelConnection(ByVal xlsFileName As String) As Boolean
        Dim xOpen As Boolean = True

        Try
            ' Uses the Jet 4.0 OLE DB provider with Excel 8.0 properties, so the workbook is
            ' opened as a database and each sheet is read as a table.
            p_xlsConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Extended Properties=Excel 8.0;Data Source=" & xlsFileName)
            p_xlsConnection.Open()
        Catch ex As Exception
            MessageBox.Show("Can not open Excel file !!", "Error Conection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            xOpen = False
        End Try

        Return xOpen
    End Function

    Public Sub CloseExcelConnection()
        Try
            ' Close and Dispose run only for an open connection, but the transaction state below
            ' is reset in every case.
            If p_xlsConnection.State = ConnectionState.Open Then
                p_xlsConnection.Close()
                p_xlsConnection.Dispose()
            End If
            p_xlsTrans = False
            p_xlsTransaction = Nothing
        Catch ex As Exception
            MessageBox.Show("Can not open Excel file !!", "Error Conection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Public Function ConvertDateLANREROFormatToOMEGAFormat(ByVal txtDate As String) As String
        Dim Yr As String = Left(txtDate, 4)
        Dim mnth As String
        ' The input is expected as yyyy/MM/dd, as built by ConvertDateToLANREROFormat, so the month is
        ' at characters 6–7.
        Dim mth As String = Mid(txtDate, 6, 2)
        Dim dy As String = Right(txtDate, 2)
        ' A month outside 01 to 12 leaves mnth as Nothing, and the result then ends after the
        ' dash.
        Select Case mth
            Case "01"
                mnth = "ม.ค."
            Case "02"
                mnth = "ก.พ."
            Case "03"
                mnth = "มี.ค."
            Case "04"
                mnth = "เม.ย."
            Case "05"
                mnth = "พ.ค."
            Case "06"
                mnth = "มิ.ย."
            Case "07"
                mnth = "ก.ค."
            Case "08"
                mnth = "ส.ค."
            Case "09"
                mnth = "ก.ย."
            Case "10"
                mnth = "ต.ค."
            Case "11"
                mnth = "พ.ย."
            Case "12"
                mnth = "ธ.ค."
        End Select
        ' Only day and month appear in the result; the year read into Yr is not used.
        ConvertDateLANREROFormatToOMEGAFormat = dy & " - " & mnth
    End Function

    Public Function ConvertDateToLANREROFormat(ByVal SourceDate As Date) As String
        ' Year is padded to four digits with "0000" so the month is always at characters 6 and 7
        ' and the day is always the last two characters, which the LANRERO parsers rely on.
        ConvertDateToLANREROFormat = SourceDate.Year.ToString("0000") & "/" & Format(SourceDate.Month, "00") _
                                    & "/" & Format(SourceDate.Day, "00")
    End Function

    Public Function RevertDateFromLANREROFormat(ByVal txtDate As String) As Date
        Dim tmpYr As String = Left(txtDate, 4)
        Dim tmpMth As String = Mid(txtDate, 6, 2)
        Dim tmpDy As String = Right(txtDate, 2)
        ' Under the Thai Buddhist setting, 543 is added to the parsed year before DateSerial
        ' builds the date.
        If UseCalendar = CalendarType.ThaiBuddhistCalendar Then
            RevertDateFromLANREROFormat = DateSerial(Convert.ToInt16(tmpYr) + 543, Convert.ToInt16(tmpMth), Convert.ToInt16(tmpDy))
        Else
            RevertDateFromLANREROFormat = DateSerial(Convert.ToInt16(tmpYr), Convert.ToInt16(tmpMth), Convert.ToInt16(tmpDy))
        End If

    End Function

    Public Function ConvertDateToYYMMDDFormat(ByVal SourceDate As Date) As String
        ' Keeps only the last two year digits and pads month and day, giving six characters
        ' yyMMdd.
        ConvertDateToYYMMDDFormat = Right(SourceDate.Year.ToString(), 2) & Format(SourceDate.Month, "00") _
                                    & Format(SourceDate.Day, "00")
    End Function

    Public Function ConvertDateTimeTo_YYMMDD_HHMM_Format(ByVal iDateTime As DateTime) As String
        ' The output uses the full four-digit year: _yyyyMMdd_HHmm, with a leading underscore and
        ' an underscore between date and time.
        ConvertDateTimeTo_YYMMDD_HHMM_Format = "_" & iDateTime.Year.ToString() & Format(iDateTime.Month, "00") & Format(iDateTime.Day, "00") & "_" & Format(iDateTime.Hour, "00") & Format(iDateTime.Minute, "00")
    End Function

    Public Function ConvertDateToDDMMYYYYFormat(ByVal SourceDate As Date) As String
        ' Produces ddMMyyyy with no separators; the year is not padded, unlike in the LANRERO
        ' format.
        ConvertDateToDDMMYYYYFormat = Format(SourceDate.Day, "00") _
                                    & Format(SourceDate.Month, "00") & SourceDate.Year.ToString()
    End Function

    Public Function ConvertDateToBAANFormat(ByVal SourceDate As Date) As String
        ConvertDateToBAANFormat = Format(SourceDate.Day, "00") _
                                    & Format(SourceDate.Month, "00") & SourceDate.Year.ToString()
    End Function

    Public Function ConvertTimeToBAANFormat(ByVal SourceDate As Date) As String
        ' Produces HHmm on the 24-hour clock and drops seconds.
        ConvertTimeToBAANFormat = Format(SourceDate.Hour, "00") & Format(SourceDate.Minute, "00")
    End Function

    Public Function ConvertDateLANREROFormatToBAANFormat(ByVal txtDate As String) As String
        ' Characters 3 and 4 of yyyy/MM/dd are the last two year digits, so the result is yyMMdd.
        Dim tmpYr As String = Mid(txtDate, 3, 2)
        Dim tmpMth As String = Mid(txtDate, 6, 2)
        Dim tmpDy As String = Right(txtDate, 2)
        Return tmpYr & tmpMth & tmpDy
    End Function

    Public Function ConvertDateLANREROFormatToBUSFormat(ByVal txtDate As String) As String
        Dim tmpYr As String = Left(txtDate, 4)
        Dim tmpMth As String = Mid(txtDate, 6, 2)
        Dim tmpDy As String = Right(txtDate, 2)
        ' Drops the slashes of yyyy/MM/dd, giving yyyyMMdd.
        Return tmpYr & tmpMth & tmpDy
    End Function

    Public Function ConvertDateToBUSFormat(ByVal SourceDate As Date) As String
        ConvertDateToBUSFormat = SourceDate.Year.ToString() & Format(SourceDate.Month, "00") _
                                    & Format(SourceDate.Day, "00")
    End Function

    ''' <summary>
    ''' Setting e.Handled stops the key from reaching the TextBox. Digits, backspace (8) and Enter
    ''' (13) pass through.
    ''' </summary>
    Public Sub FilterNumeric(ByRef iTextBox As TextBox, ByRef e As KeyPressEventArgs, ByVal IsDecimal As Boolean)
        Select Case Asc(e.KeyChar)
            Case 48 To 57 ' 0 to 9
            Case 8 ' backspace
            Case 13
            ' 46 is the period. It is accepted only when IsDecimal is set and the text has no
            ' period yet, so at most one decimal point can be entered.
            Case 46
                If IsDecimal Then
                    If (InStr(iTextBox.Text, e.KeyChar, CompareMethod.Text) <> 0) Then
                        e.Handled = True
                    End If
                Else
                    e.Handled = True
                End If
            Case Else
                e.Handled = True    ' otherwise set not to accept the char
        End Select
    End Sub

    ''' <summary>
    ''' Expects the first 7 digits. Positions 1, 3, 5 and 7 are weighted 3 and the others 1; for
    ''' example, 9638507 gives 24*3 + 14 = 86, last digit 6, and 10 - 6 = 4.
    ''' </summary>
    Public Function CalPariryDigitEAN8(ByVal iBarcode As String) As String
        Dim oddAddNumberValue As Integer = 0
        Dim evenAddNumberValue As Integer
        Dim aCurDigit As Integer
        Dim intCounter As Integer

        For intCounter = 1 To 7
            If intCounter Mod 2 <> 0 Then
                aCurDigit = CInt(Mid(iBarcode, intCounter, 1))
                oddAddNumberValue = oddAddNumberValue + aCurDigit
            End If
        Next
        oddAddNumberValue = oddAddNumberValue * 3

        evenAddNumberValue = 0
        For intCounter = 1 To 7
            If intCounter Mod 2 = 0 Then
                aCurDigit = CInt(Mid(iBarcode, intCounter, 1))
                evenAddNumberValue = evenAddNumberValue + aCurDigit
            End If
        Next

        ' Str puts a leading space before a non-negative number, so Right(..., 1) takes the last
        ' digit of the sum, which is the sum mod 10.
        aCurDigit = CInt(Right(Str(evenAddNumberValue + oddAddNumberValue), 1))

        aCurDigit = 10 - aCurDigit
        ' A sum ending in 0 would give 10, which is not a single digit, so it maps to 0.
        If aCurDigit = 10 Then aCurDigit = 0

        CalPariryDigitEAN8 = Trim(Str(aCurDigit))

    End Function

    ''' <summary>
    ''' Expects the first 12 digits, with even positions weighted 3; for example, 400638133393 gives
    ''' 23*3 + 20 = 89, so the check digit is 10 - 9 = 1.
    ''' </summary>
    Public Function CalPariryDigitEAN13(ByVal iBarcode As String) As String
        Dim oddAddNumberValue As Integer = 0
        Dim evenAddNumberValue As Integer
        Dim aCurDigit As Integer
        Dim intCounter As Integer

        For intCounter = 1 To 12
            If intCounter Mod 2 = 0 Then
                aCurDigit = CInt(Mid(iBarcode, intCounter, 1))
                oddAddNumberValue = oddAddNumberValue + aCurDigit
            End If
        Next
        oddAddNumberValue = oddAddNumberValue * 3

        evenAddNumberValue = 0
        For intCounter = 1 To 12
            If intCounter Mod 2 <> 0 Then
                aCurDigit = CInt(Mid(iBarcode, intCounter, 1))
                evenAddNumberValue = evenAddNumberValue + aCurDigit
            End If
        Next

        aCurDigit = CInt(Right(Str(evenAddNumberValue + oddAddNumberValue), 1))

        aCurDigit = 10 - aCurDigit
        If aCurDigit = 10 Then aCurDigit = 0

        CalPariryDigitEAN13 = Trim(Str(aCurDigit))

    End Function

    ''' <summary>
    ''' An empty string and a 7-digit string both return True without any check; only an 8-character
    ''' string has its last digit compared with the computed one.
    ''' </summary>
    Public Function ValidateEAN8(ByVal iBarcode As String) As Boolean

        If Len(iBarcode) = 8 Then
            Try
                If Right(iBarcode, 1) <> CalPariryDigitEAN8(Left(iBarcode, 7)) Then
                    Return False
                End If
            Catch ex As InvalidCastException
                ' A non-digit character makes CInt throw InvalidCastException, which counts as
                ' invalid here.
                Return False
            End Try
        ElseIf Not (Len(iBarcode) = 7 OrElse Len(iBarcode) = 0) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Same length rules as ValidateEAN8 with 13, 12 and 0, but no catch, so a non-digit character
    ''' raises an exception to the caller.
    ''' </summary>
    Public Function ValidateEAN13(ByVal iBarcode As String) As Boolean

        If Len(iBarcode) = 13 Then
            If Right(iBarcode, 1) <> CalPariryDigitEAN13(Left(iBarcode, 12)) Then
                Return False
            End If
        ElseIf Not (Len(iBarcode) = 12 OrElse Len(iBarcode) = 0) Then
            Return False
        End If

        Return True

    End Function

    Public Function ValidateUPCA(ByVal iBarcode As String) As Boolean

        If Len(iBarcode) = 12 Then
            Dim len_iBarcode As Integer = Len(iBarcode)
            ' A leading 0 turns the 11 UPC-A data digits into 12 EAN-13 data digits with the same
            ' weighting, so the EAN-13 check digit applies unchanged.
            If Right(iBarcode, 1) <> CalPariryDigitEAN13("0" & Left(iBarcode, 11)) Then
                Return False
            End If
        Else
            Return False
        End If

        Return True

    End Function


End Module
