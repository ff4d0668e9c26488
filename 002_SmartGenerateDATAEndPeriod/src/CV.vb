''' <summary>
''' Converts loosely typed values, typically database fields that may hold DBNull or Nothing, into
''' typed values, and formats dates, times and amounts as text. Each typed converter (Bit through
''' String) catches every conversion failure and returns a default instead: 0, False, an empty
''' string or today's date. The date helpers either build text from a Date's parts or cut fixed
''' character positions out of date strings. The Thai spelling helpers turn numbers into Thai words:
''' StringThaiBaht delegates to the private NumberToText, while StringMoney_ and StringQty walk the
''' digits themselves. The spelling helpers report failures in a message box rather than throwing.
''' </summary>
Public Class CV
    ''' <summary>
    ''' Collapses any value convertible to Int16 into a 0/1 flag. -3 and 7 both give 1, and 0 gives
    ''' 0. Text such as "abc", or a number outside the Int16 range such as 70000, makes Convert
    ''' throw, and the catch returns 0.
    ''' </summary>
    Public Shared Function Bit(ByVal value As Object) As Int16
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return 0
            Else
                Return IIf(Math.Abs(Convert.ToInt16(value)) > 0, 1, 0)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Convert.ToBoolean accepts Boolean values, numbers (non-zero is True) and the strings
    ''' "True"/"False" in any letter case. Other text such as "1" or "yes" throws and falls back to
    ''' False, as do DBNull and Nothing.
    ''' </summary>
    Public Shared Function [Boolean](ByVal value As Object) As Boolean
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return False
            Else
                Return Convert.ToBoolean(value)
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Falls back to Today, the current date with a zero time part, for DBNull, for Nothing and for
    ''' text that Convert.ToDateTime cannot parse under the current culture.
    ''' </summary>
    Public Shared Function [Date](ByVal value As Object) As Date
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return Today
            Else
                Return Convert.ToDateTime(value)
            End If
        Catch ex As Exception
            Return Today
        End Try
    End Function

    ''' <summary>
    ''' For Double input, Convert.ToInt16 rounds to the nearest even integer, so 2.5 gives 2 and 3.5
    ''' gives 4. Values outside -32768..32767 throw, and the catch turns them into 0.
    ''' </summary>
    Public Shared Function [Short](ByVal value As Object) As Int16
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return 0
            Else
                Return Convert.ToInt16(value)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Same null and failure handling as Short, but with the Int32 range; fractional numbers are
    ''' rounded to even in the same way.
    ''' </summary>
    Public Shared Function [Integer](ByVal value As Object) As Int32
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return 0
            Else
                Return Convert.ToInt32(value)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Text is parsed under the current culture. Anything Convert.ToSingle rejects returns 0, the
    ''' same result as a stored zero.
    ''' </summary>
    Public Shared Function [Single](ByVal value As Object) As Single
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return 0
            Else
                Return Convert.ToSingle(value)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function


    Public Shared Function [Double](ByVal value As Object) As Double
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return 0
            Else
                Return Convert.ToDouble(value)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Same pattern with the Int64 range; fractional input is rounded to even before conversion.
    ''' </summary>
    Public Shared Function [Long](ByVal value As Object) As Int64
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return 0
            Else
                Return Convert.ToInt64(value)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Convert.ToString formats numbers and dates with the current culture; DBNull and Nothing
    ''' become an empty string.
    ''' </summary>
    Public Shared Function [String](ByVal value As Object) As String
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return ""
            Else
                Return Convert.ToString(value)
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Pads the year to four digits and the month and day to two, joined by "/". A Date parameter
    ''' can never be DBNull, so only Date.MinValue (the value of an unset Date) produces the empty
    ''' result.
    ''' </summary>
    Public Shared Function StringDateEN(ByVal value As Date) As String
        Dim _ret As String = ""
        Try
            If IsDBNull(value) OrElse value = Date.MinValue Then
                Return ""
            Else
                _ret = value.Year.ToString("0000") & "/" & value.Month.ToString("00") & "/" & value.Day.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return _ret
    End Function

    ''' <summary>
    ''' Same as the single-argument overload, but the separator is chosen by the caller; an empty
    ''' separator gives a compact yyyymmdd string.
    ''' </summary>
    Public Shared Function StringDateEN(ByVal value As Date, ByVal Split As String) As String
        Dim _ret As String = ""
        Try
            If IsDBNull(value) OrElse value = Date.MinValue Then
                Return ""
            Else
                _ret = value.Year.ToString("0000") & Split & value.Month.ToString("00") & Split & value.Day.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return _ret
    End Function

    'YY ปี ค.ศ. 2 หลัก
    Public Shared Function StringDateEN_YYMMDD(ByVal value As Date, ByVal Split As String) As String
        ' Year Mod 100 keeps only the last two digits: year 2009 becomes "09" and year 1999
        ' becomes "99". The century cannot be recovered from the result.
        Dim _ret As String = ""
        Try
            If IsDBNull(value) OrElse value = Date.MinValue Then
                Return ""
            Else
                _ret = (value.Year Mod 100).ToString("00") & Split & value.Month.ToString("00") & Split & value.Day.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return _ret
    End Function

    ''' <summary>
    ''' Writes the day first, then the month, then the year plus 543 (year 2000 is written 2543). No
    ''' calendar setting is consulted here; the offset is always added.
    ''' </summary>
    Public Shared Function StringDateTH(ByVal value As Date) As String
        Dim _ret As String = ""
        Try
            If IsDBNull(value) OrElse value = Date.MinValue Then
                Return ""
            Else
                _ret = value.Day.ToString("00") & "/" & value.Month.ToString("00") & "/" & (value.Year + 543).ToString("0000")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return _ret
    End Function

    'YYYYMMDD -> automatic convert Thai young to Eng young
    Public Shared Function DateStringEN(ByVal value As String) As Date
        ' The year is read from characters 1-4, the month from 6-7 and the day from the last two.
        ' Input therefore needs one separator character at position 5, as in "yyyy/mm/dd".
        Try
            ' A String argument is never DBNull, so this guard only catches Nothing. Empty or
            ' short text makes CDbl/CInt throw, and the catch also returns Today.
            If IsDBNull(value) OrElse value Is Nothing Then
                Return Today
            Else
                ' When UseCalendar equals ThaiBuddhistCalendar, 543 is added to the parsed year
                ' before DateSerial builds the Date, so a parsed 2000 becomes 2543; otherwise the
                ' year is used as written.
                If UseCalendar = CalendarType.ThaiBuddhistCalendar Then
                    Return DateSerial(CDbl(Microsoft.VisualBasic.Left(value, 4)) + 543, CInt(Mid(value, 6, 2)), CInt(Microsoft.VisualBasic.Right(value, 2)))
                Else
                    ' DateSerial normalizes out-of-range parts instead of failing. A month of 13
                    ' rolls into January of the next year, and day 0 becomes the last day of the
                    ' previous month.
                    Return DateSerial(CInt(Microsoft.VisualBasic.Left(value, 4)), CInt(Mid(value, 6, 2)), CInt(Microsoft.VisualBasic.Right(value, 2)))
                End If
            End If
        Catch ex As Exception
            Return Today
        End Try
    End Function

    'DDMMYYYY -> automatic convert Thai young to Eng young
    Public Shared Function DateStringTH(ByVal value As String) As Date
        ' Mirror of DateStringEN for "dd/mm/yyyy" layout: the day comes from the first two
        ' characters, the month from 4-5 and the year from the last four. The separators can be
        ' any single characters, and the same 543 offset and Today fallback apply.
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return Today
            Else
                If UseCalendar = CalendarType.ThaiBuddhistCalendar Then
                    Return DateSerial(CDbl(Microsoft.VisualBasic.Right(value, 4)) + 543, CInt(Mid(value, 4, 2)), CInt(Microsoft.VisualBasic.Left(value, 2)))
                Else
                    Return DateSerial(CInt(Microsoft.VisualBasic.Right(value, 4)), CInt(Mid(value, 4, 2)), CInt(Microsoft.VisualBasic.Left(value, 2)))
                End If
            End If
        Catch ex As Exception
            Return Today
        End Try
    End Function

    ''' <summary>
    ''' Hour runs from 0 to 23, so the output uses a 24-hour clock, with each part zero-padded to
    ''' two digits.
    ''' </summary>
    Public Shared Function StringTime(ByVal value As Date, ByVal Split As String) As String
        Dim _ret As String = ""
        Try
            If IsDBNull(value) OrElse value = Date.MinValue Then
                Return ""
            Else
                _ret = value.Hour.ToString("00") & Split & value.Minute.ToString("00") & Split & value.Second.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return _ret
    End Function

    Public Shared Function StringTimeHHMM(ByVal value As Date, ByVal Split As String) As String
        Dim _ret As String = ""
        Try
            If IsDBNull(value) OrElse value = Date.MinValue Then
                Return ""
            Else
                Return value.Hour.ToString("00") & Split & value.Minute.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Rearranges "yyyy?mm?dd" into "dd/mm/yyyy" by fixed positions, ignoring the original
    ''' separators and not checking for digits. Input shorter than 10 characters makes Substring
    ''' throw, and the original string comes back unchanged. Nothing comes back as Nothing.
    ''' </summary>
    Public Shared Function StringDDMMYYYY(ByVal valueYYYYMMDD As String) As String
        Dim DD, MM, YYYY As String
        Try
            DD = valueYYYYMMDD.Substring(8, 2)
            MM = valueYYYYMMDD.Substring(5, 2)
            YYYY = valueYYYYMMDD.Substring(0, 4)
            Return DD & "/" & MM & "/" & YYYY
        Catch ex As Exception
            Return valueYYYYMMDD
        End Try
    End Function

    ''' <summary>
    ''' Only characters 3-4 of the year are kept. Blank or whitespace-only input is returned
    ''' untouched. A Nothing argument fails on Trim, and the catch returns Nothing.
    ''' </summary>
    Public Shared Function StringDDMMYY(ByVal valueYYYYMMDD As String, ByVal Split As String) As String
        Dim DD, MM, YY As String
        Try
            If valueYYYYMMDD.Trim <> "" Then
                DD = valueYYYYMMDD.Substring(8, 2)
                MM = valueYYYYMMDD.Substring(5, 2)
                YY = valueYYYYMMDD.Substring(2, 2)
                Return DD & Split & MM & Split & YY
            Else
                Return valueYYYYMMDD
            End If
        Catch ex As Exception
            Return valueYYYYMMDD
        End Try
    End Function

    ''' <summary>
    ''' Inverse of StringDDMMYYYY: it takes the day from characters 1-2, the month from 4-5 and the
    ''' year from 7-10. The parts are always joined with "/", whatever separators the input used,
    ''' and input that is too short is returned as is.
    ''' </summary>
    Public Shared Function StringYYYYMMDD(ByVal valueDDMMYYYY As String) As String
        Dim DD, MM, YYYY As String
        Try
            DD = valueDDMMYYYY.Substring(0, 2)
            MM = valueDDMMYYYY.Substring(3, 2)
            YYYY = valueDDMMYYYY.Substring(6, 4)
            Return YYYY & "/" & MM & "/" & DD
        Catch ex As Exception
            Return valueDDMMYYYY
        End Try
    End Function

    'YYYY_MM_DD ->YYMMDD
    Public Shared Function StringYYMMDD(ByVal valueYYYY_MM_DD As String) As String
        ' Concatenates characters 3-4, 6-7 and 9-10, dropping both the century and the separators.
        Dim DD, MM, YY As String
        Try
            YY = valueYYYY_MM_DD.Substring(2, 2)
            MM = valueYYYY_MM_DD.Substring(5, 2)
            DD = valueYYYY_MM_DD.Substring(8, 2)
            Return YY & MM & DD
        Catch ex As Exception
            Return valueYYYY_MM_DD
        End Try
    End Function

    'YYYYMMDD ->YYYYMM
    Public Shared Function StringYYYYMM(ByVal valueYYYYMMDD As String) As String
        Dim YYYYMM As String
        Try
            ' Keeps the first seven characters, which are the year, separator and month of a
            ' "yyyy?mm?dd" string. Left returns shorter input whole.
            YYYYMM = Microsoft.VisualBasic.Left(valueYYYYMMDD, 7)
            Return YYYYMM
        Catch ex As Exception
            YYYYMM = Microsoft.VisualBasic.Left(valueYYYYMMDD, 7)
            Return YYYYMM
        End Try
    End Function

    ''' <summary>
    ''' Spells a money amount in Thai words by walking the characters of the amount formatted with
    ''' two decimals: the whole-baht digits first, then the satang digits. At each digit, Counting
    ''' holds the value of the text from that digit rightwards, so its magnitude selects the place
    ''' word. In "1234.00" the digit 2 sees 234 and gets the hundred word.
    ''' </summary>
    Public Shared Function StringMoney_(ByVal Money As Double) As String
        Dim Words As String    ' ตัวเลขที่ใช้แสดง
        Dim Number As String
        Dim BackUpNumber As String
        Dim MoneyLen As Integer     ' ความยาวของตัง
        Dim i As Integer
        Dim Counting As Double
        Dim NumberFull As String
        Dim ZeroFlag As Boolean
        Try
            Words = ""
            ' "##0.00" always yields at least one integer digit and exactly two decimals, with no
            ' grouping separators. For example, 21.5 becomes "21.50".
            Number = Format(Money, "##0.00")
            BackUpNumber = Number
            MoneyLen = Len(Number)
            For i = 1 To MoneyLen Step 1
                NumberFull = Mid(Trim(BackUpNumber), i, 1)
                ' Converts the remaining text implicitly. In "21.50", the first digit sees 21.5
                ' and the second sees 1.5.
                Counting = Number

                ' Zero digits add neither a digit word nor a place word, which is how empty places
                ' are left out.
                If NumberFull <> "0" Then
                    Select Case NumberFull
                        ' The decimal point appends the baht word and leaves the loop with i still
                        ' on the "." position. The satang loop depends on this, because it starts
                        ' at i + 1.
                        Case "."
                            Words = Words & "บาท"
                            Exit For
                        Case 9
                            Words = Words & "เก้า"
                        Case 8
                            Words = Words & "แปด"
                        Case 7
                            Words = Words & "เจ็ด"
                        Case 6
                            Words = Words & "หก"
                        Case 5
                            Words = Words & "ห้า"
                        Case 4
                            Words = Words & "สี่"
                        Case 3
                            Words = Words & "สาม"
                        Case 2
                            ' A 2 in the tens place (Counting from 20 to 29.99) takes the "ยี่"
                            ' prefix instead of "สอง". For 21.50 the first digit yields "ยี่"
                            ' followed by the ten word.
                            If Counting >= 20 And Counting <= 29.99 Then
                                Words = Words & "ยี่"
                            Else
                                Words = Words & "สอง"
                            End If
                        ' A 1 in the tens place is spoken as the ten word alone, and a 1 in the
                        ' units place as "เอ็ด"; hundreds and above say "หนึ่ง". In 21.50 the
                        ' digit 1 sees 1.5 and adds "เอ็ด".
                        Case 1
                            If Counting >= 100 Then
                                Words = Words & "หนึ่ง"
                            ElseIf Counting >= 10 Then
                                Words = Words & ""
                            Else
                                Words = Words & "เอ็ด"
                            End If
                    End Select
                    ' The place word comes only from the magnitude of Counting; digits whose
                    ' Counting is below 10 get none.
                    Select Case Counting
                        Case Is >= 1000000
                            Words = Words & "ล้าน"
                        Case Is >= 100000
                            Words = Words & "แสน"
                        Case Is >= 10000
                            Words = Words & "หมื่น"
                        Case Is >= 1000
                            Words = Words & "พัน"
                        Case Is >= 100
                            Words = Words & "ร้อย"
                        Case Is >= 10
                            Words = Words & "สิบ"
                    End Select
                End If
                ' Number becomes the text to the right of the current character, so on the next
                ' pass Counting reflects that digit's own place.
                Number = Microsoft.VisualBasic.Right(BackUpNumber, MoneyLen - i)
            Next i
            ZeroFlag = False
            ' After the loop, Number holds the "." plus the two satang digits, and Right keeps
            ' just the digits. When they are "00", Val gives 0 and the "ถ้วน" ending is used: 100
            ' becomes "หนึ่งร้อยบาทถ้วน".
            Number = Microsoft.VisualBasic.Right(Number, 2)
            If Val(Number) > 0 Then
                For i = (i + 1) To MoneyLen Step 1
                    NumberFull = Mid(Trim(BackUpNumber), i, 1)
                    ' Val turns "50" into 50 and "05" into 5, which decides whether the ten word
                    ' follows the digit.
                    Counting = Val(Number)

                    Select Case NumberFull
                        Case 9
                            Words = Words & "เก้า"
                        Case 8
                            Words = Words & "แปด"
                        Case 7
                            Words = Words & "เจ็ด"
                        Case 6
                            Words = Words & "หก"
                        Case 5
                            Words = Words & "ห้า"
                        Case 4
                            Words = Words & "สี่"
                        Case 3
                            Words = Words & "สาม"
                        Case 2
                            If Counting >= 20 And Counting <= 29.99 Then
                                Words = Words & "ยี่"
                            Else
                                Words = Words & "สอง"
                            End If
                        Case 1
                            If Counting >= 100 Then
                                Words = Words & "หนึ่ง"
                            ElseIf Counting >= 10 Then
                                Words = Words & ""
                            Else
                                ' A preceding zero satang digit has set ZeroFlag, so a units 1
                                ' reads "หนึ่ง" instead of "เอ็ด". For 0.01, the 0 sets the flag
                                ' and the 1 is written as "หนึ่ง"; for 0.21 the 1 stays "เอ็ด".
                                If ZeroFlag Then
                                    Words = Words & "หนึ่ง"
                                Else
                                    Words = Words & "เอ็ด"
                                End If
                            End If
                        Case 0
                            ZeroFlag = True
                    End Select
                    If NumberFull <> "0" Then
                        Select Case Counting
                            Case Is >= 10
                                Words = Words & "สิบ"
                        End Select
                    End If
                    Number = Microsoft.VisualBasic.Right(BackUpNumber, MoneyLen - i)
                    ' Number becomes empty only after the last character, so the satang word is
                    ' appended once, at the very end.
                    If Number = "" Then
                        Words = Words & "สตางค์"
                    End If
                Next i
            Else
                Words = Words & "ถ้วน"
            End If
            Return Words
        Catch ex As Exception
            Words = ""
            ' On any error the message is shown in a dialog, and an empty string is returned.
            MessageBox.Show(ex.Message, "StringMoney")
        End Try
        Return Words
    End Function

    ''' <summary>
    ''' Spells a whole quantity using the same digit walk as StringMoney_, with an integer Counting
    ''' and no decimal part. For numbers longer than seven digits, the million word is inserted
    ''' after the millions digit. 12000000 gives Counting 12, then 2, and produces "สิบสองล้าน".
    ''' </summary>
    Public Shared Function StringQty(ByVal Qty As Integer) As String
        Dim Words As String    ' ตัวเลขที่ใช้แสดง
        Dim Number As String
        Dim BackUpNumber As String
        Dim MoneyLen As Integer     ' ความยาวของตัง
        Dim i As Integer
        Dim Counting As Integer
        Dim NumberFull As String
        Try
            Words = ""
            Number = Format(Qty, "###0")
            BackUpNumber = Number
            MoneyLen = Len(Number)
            For i = 1 To MoneyLen Step 1
                NumberFull = Mid(Trim(BackUpNumber), i, 1)
                ' Counting is the integer value of the digits from here rightwards. For 305, the 3
                ' sees 305 and gets the hundred word, and the 5 sees 5 and gets none.
                Counting = CInt(Number)
                ' Digits from the millions upward are read as their own group when higher digits exist.
                If MoneyLen > 7 AndAlso Len(Number) >= 7 Then Counting = Counting \ 1000000
                If NumberFull <> "0" Then
                    Select Case NumberFull
                        Case 9
                            Words = Words & "เก้า"
                        Case 8
                            Words = Words & "แปด"
                        Case 7
                            Words = Words & "เจ็ด"
                        Case 6
                            Words = Words & "หก"
                        Case 5
                            Words = Words & "ห้า"
                        Case 4
                            Words = Words & "สี่"
                        Case 3
                            Words = Words & "สาม"
                        Case 2
                            If Counting >= 20 And Counting <= 29 Then
                                Words = Words & "ยี่"
                            Else
                                Words = Words & "สอง"
                            End If
                        Case 1
                            If Counting >= 100 Then
                                Words = Words & "หนึ่ง"
                            ElseIf Counting >= 10 Then
                                Words = Words & ""
                            Else
                                Words = Words & "เอ็ด"
                            End If
                    End Select
                    Select Case Counting
                        Case Is >= 1000000
                            Words = Words & "ล้าน"
                        Case Is >= 100000
                            Words = Words & "แสน"
                        Case Is >= 10000
                            Words = Words & "หมื่น"
                        Case Is >= 1000
                            Words = Words & "พัน"
                        Case Is >= 100
                            Words = Words & "ร้อย"
                        Case Is >= 10
                            Words = Words & "สิบ"
                    End Select
                End If
                ' When Len(Number) is 7, the current digit is the millions digit, so the million
                ' word is added even if that digit is 0. For 10000000, the 0 adds nothing else,
                ' and the result is "สิบล้าน".
                If MoneyLen > 7 AndAlso Len(Number) = 7 Then Words = Words & "ล้าน"
                Number = Microsoft.VisualBasic.Right(BackUpNumber, MoneyLen - i)
                ' Processes pending window messages once per digit before continuing.
                Application.DoEvents()
            Next i
            Return Words
        Catch ex As Exception
            Words = ""
            MessageBox.Show(ex.Message, "StringQty")
        End Try
        Return Words
    End Function

    ''' <summary>
    ''' Spells an amount as baht and satang by splitting its two-decimal text and passing each part
    ''' to NumberToText. 700.25 splits into 700 and 25 and gives "เจ็ดร้อยบาทยี่สิบห้าสตางค์".
    ''' </summary>
    Public Shared Function StringThaiBaht(ByVal pAmount As Double) As String
        Dim number As String = ""
        Dim satag As String = ""
        Dim bath As String = ""
        ' Zero is answered before any formatting, because NumberToText(0) returns an empty string.
        If pAmount = 0 Then Return "ศูนย์บาทถ้วน"
        Try
            ' Format rounds to two decimals and keeps at least one integer digit. The last two
            ' characters are therefore the satang, and everything before the final three
            ' characters is the whole part.
            number = Format(pAmount, "###0.00")
            satag = Mid(number, Len(number) - 1, 2)
            number = Mid(number, 1, Len(number) - 3)  '700
            bath = NumberToText(CDbl(number))
            ' A whole part of 0 spells as "", so amounts below 1 fall to the ElseIf and get satang
            ' words only: 0.25 gives "ยี่สิบห้าสตางค์".
            If bath <> "" Then
                Dim tmp As String
                If CDbl(satag) <> 0 Then
                    tmp = NumberToText(CDbl(satag))
                Else
                    tmp = ""
                End If
                If tmp.Trim = "" Then
                    bath = bath & "บาทถ้วน"
                Else
                    bath = bath & "บาท" & tmp & "สตางค์"
                End If
            ElseIf CDbl(satag) <> 0 Then
                bath = NumberToText(CDbl(satag)) & "สตางค์"
            End If
        Catch ex As Exception
            ' On failure, after the message box, the amount is returned as grouped numeric text
            ' instead of words.
            bath = pAmount.ToString("#,##0.00")
            MessageBox.Show(ex.Message, "StringThaiBaht")
        End Try
        Return bath
    End Function

    ''' <summary>
    ''' Builds Thai number words right to left from the digits of pAmount.ToString, prepending each
    ''' digit's words to Result. cNo is the digit's place within a cycle of six places: j = 0 is the
    ''' units, and j = 1..6 map to tens through millions. From j = 7 the cycle restarts at tens, so
    ''' higher digits reuse the ten-to-million words in front of the million word.
    ''' </summary>
    Private Shared Function NumberToText(ByVal pAmount As Double) As String
        Dim R_Str As String = ""
        Dim Result As String = ""
        Dim n_No As String
        Dim s_No As Integer
        Dim cNo As Integer
        Dim Num() As String = {"", "หนึ่ง", "สอง", "สาม", "สี่", "ห้า", "หก", "เจ็ด", "แปด", "เก้า", "สิบ"}
        Dim [Sub]() As String = {"", "สิบ", "ร้อย", "พัน", "หมื่น", "แสน", "ล้าน"}
        Dim str As String = ""
        Dim CheckZero As String = ""
        Try
            n_No = pAmount.ToString
            s_No = Len(n_No)
            For j = 0 To s_No - 1
                ' Integer division truncates toward zero, so (j-1)\6 is 0 for every j from 0 to 6.
                ' Then j = 7 gives 7-6 = 1, and j = 12 gives 12-6 = 6.
                cNo = j - 6 * ((j - 1) \ 6)
                str = Mid(n_No, Len(n_No) - j, 1)
                R_Str = ""
                Select Case cNo
                    Case 0
                        ' A units 1 becomes "เอ็ด" only when other digits exist (21 gives
                        ' "ยี่สิบเอ็ด"); a lone 1 is "หนึ่ง". The units digit is saved in
                        ' CheckZero for the tens step.
                        If str = "1" And s_No > 1 Then
                            R_Str = "เอ็ด"
                        ElseIf str <> "0" Then
                            R_Str = Num(CInt(str))
                        End If
                        CheckZero = str
                    Case 1
                        If str = "1" Then
                            R_Str = [Sub](cNo)
                        ElseIf str = "2" Then
                            R_Str = "ยี่" & [Sub](cNo)
                        ElseIf str <> "0" Then
                            R_Str = Num(CInt(str)) & [Sub](cNo)
                        End If
                        ' When the tens digit is 0, the number has three or more digits, and the
                        ' units digit was 1, the "เอ็ด" already in Result is discarded and
                        ' replaced by "หนึ่ง". So 101 becomes "หนึ่งร้อยหนึ่ง".
                        If str = "0" AndAlso s_No > 2 AndAlso j = 1 Then
                            If CheckZero = "1" Then
                                Result = ""
                                R_Str = "หนึ่ง"
                            End If
                        End If
                    Case 2, 3, 4, 5  '2=ร้อย ,3= พัน ,4=หมื่น   ,5= แสน
                        If str <> "0" Then
                            R_Str = Num(CInt(str)) & [Sub](cNo)
                        End If
                    Case 6 '6=ล้าน 
                        ' A 0 in the millions position still emits the million word, so that
                        ' higher digits read as millions: 10000000 gives "สิบล้าน". A 1 there with
                        ' more digits above becomes "เอ็ดล้าน", so 11000000 gives "สิบเอ็ดล้าน".
                        If str = "0" Then
                            R_Str = "ล้าน"
                        ElseIf str = "1" And s_No - 1 > j Then
                            R_Str = "เอ็ดล้าน"
                        Else
                            R_Str = Num(CInt(str)) & [Sub](cNo)
                        End If
                End Select
                Result = R_Str & Result
            Next j
        Catch ex As Exception
            Result = ""
            ' Any failure while reading or converting a digit shows a dialog and returns an empty
            ' string. StringThaiBaht treats that empty string like a zero part.
            MessageBox.Show(ex.Message, "NumberToText")
        End Try
        Return Result
    End Function

End Class
