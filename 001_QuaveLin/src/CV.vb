' Converts loosely typed values, such as database fields that may hold DBNull, into typed values
' with fallback defaults. It also reshapes date strings between year-first, day-first and compact
' layouts, spells amounts and quantities as Thai words, and moves images between files, byte
' arrays, Base64 text and resized bitmaps. Most methods catch their own exceptions and return a
' default (0, False, "", Nothing, Today) or the input unchanged, so a failed conversion looks like
' ordinary data to the caller. Several date methods read LANRERO.UseCalendar at call time and
' shift the year by 543 when it is False, so the same input can give different results depending
' on that flag. StringThaiBaht splits an amount into baht and satang and passes each part to
' NumberToText, while StringMoney_ and StringQty read the digits directly.
Imports System.Drawing.Imaging
Imports System.IO

Public Class CV

    ''' <summary>
    ''' Reduces a value to 1 or 0 by converting it to Int16 and testing its absolute value, so -5
    ''' and 3 both give 1. Values outside the Int16 range, such as 40000, overflow into the catch
    ''' and give 0. So does -32768, because Math.Abs cannot negate Int16.MinValue. Text that is not
    ''' a number, such as "abc", also gives 0.
    ''' </summary>
    Public Shared Function Bit(ByVal value As Object) As Short
        Try
            ' Both DBNull and Nothing count as "no value". The same guard opens every converter
            ' below.
            If IsDBNull(value) OrElse value Is Nothing Then
                Return 0
            Else
                Return CShort(IIf((Math.Abs(Convert.ToInt16(value)) > 0), 1, 0))
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The value is cast, not converted, so anything that is not already a byte array fails the
    ''' cast and comes back as Nothing.
    ''' </summary>
    Public Shared Function [Byte](ByVal value As Object) As Byte()
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return Nothing
            Else
                Return CType(value, Byte())
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The value goes through Bit, so any nonzero number is True. The string "True" cannot be
    ''' converted to Int16 and gives False, while the Boolean True gives True.
    ''' </summary>
    Public Shared Function [Boolean](ByVal value As Object) As Boolean
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return False
            Else
                Return Convert.ToBoolean(Bit(value))
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A missing or unconvertible value gives midnight of the current day, so the caller cannot
    ''' tell a failed parse from a real date of today.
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
    ''' Values outside -32768..32767, for example 40000, throw inside Convert and come back as 0.
    ''' </summary>
    Public Shared Function [Short](ByVal value As Object) As Short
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
    ''' Convert.ToInt32 rounds fractions to the nearest even number, so 2.5 gives 2 and 3.5 gives 4.
    ''' Text is parsed with the current culture, and overflow or bad text gives 0.
    ''' </summary>
    Public Shared Function [Integer](ByVal value As Object) As Integer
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
    ''' Text is parsed with the current culture, so "1.5" and "1,5" can read differently from
    ''' machine to machine. Unparseable text gives 0.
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

    ''' <summary>
    ''' Text is parsed with the current culture. Unparseable text gives 0, which looks the same as a
    ''' real zero.
    ''' </summary>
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
    ''' Fractions round to the nearest even number, as in the other integer converters. Overflow or
    ''' bad text gives 0.
    ''' </summary>
    Public Shared Function [Long](ByVal value As Object) As Long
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
    ''' Numbers and dates are turned into text with the current culture's formatting.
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
    ''' A Date can never be DBNull, so the guard only catches Date.MinValue, which is what "=
    ''' Nothing" means for a Date. Calendar parts are read as Gregorian, so 7 May 2024 gives
    ''' "2024/05/07" on any machine.
    ''' </summary>
    Public Shared Function StringDateEN(ByVal value As Date) As String
        Dim result As String = ""
        Try
            If IsDBNull(value) OrElse (value = Nothing) Then
                Return ""
            Else
                result = value.Year.ToString("0000") & "/" & value.Month.ToString("00") & "/" & value.Day.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Same as the overload above with a caller-chosen separator, so "-" gives "2024-05-07".
    ''' </summary>
    Public Shared Function StringDateEN(ByVal value As Date, ByVal Split As String) As String
        Dim result As String = ""
        Try
            If IsDBNull(value) OrElse (value = Nothing) Then
                Return ""
            Else
                result = value.Year.ToString("0000") & Split & value.Month.ToString("00") & Split & value.Day.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' With an empty separator, 7 May 2024 gives "240507".
    ''' </summary>
    Public Shared Function StringDateEN_YYMMDD(ByVal value As Date, ByVal Split As String) As String
        Dim result As String = ""
        Try
            If IsDBNull(value) OrElse (value = Nothing) Then
                Return ""
            Else
                ' The year is reduced to its last two digits before the "00" format pads it.
                result = (value.Year Mod 100).ToString("00") & Split & value.Month.ToString("00") & Split & value.Day.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reads a yyyy?MM?dd string by position: characters 1-4 are the year, 6-7 the month and the
    ''' last two the day. Under the True branch, "2024/05/07" gives "07/05/2024".
    ''' </summary>
    Public Shared Function StringDateTH(ByVal value As String) As String
        Dim result As String = ""
        ' Left, Mid and Right treat Nothing as an empty string, so slicing before the guard does
        ' not throw.
        Dim myYear As String = Left(value, 4)
        Dim myMonth As String = Mid(value, 6, 2)
        Dim myDay As String = Right(value, 2)
        Try
            ' For a String, "= Nothing" is also true for "", so empty input returns "".
            If IsDBNull(value) OrElse value = Nothing Then
                result = ""
            Else
                If LANRERO.UseCalendar Then
                    result = myDay & "/" & myMonth & "/" & myYear
                Else
                    ' When LANRERO.UseCalendar is False, 543 is added to the year, so 2000 becomes
                    ' 2543. A non-numeric year fails here and the input is returned unchanged.
                    result = myDay & "/" & myMonth & "/" & (CDbl(myYear) + 543).ToString("0000")
                End If
            End If
        Catch ex As Exception
            Return value
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Parses yyyy?MM?dd by position. When LANRERO.UseCalendar is False, 543 is added to the year,
    ''' so "2024/05/07" becomes a date in year 2567. DateSerial rolls over out-of-range parts, so
    ''' "2024/13/01" gives 1 January 2025 instead of failing. Empty or non-numeric parts go to the
    ''' catch and give Today.
    ''' </summary>
    Public Shared Function DateStringEN(ByVal value As String) As Date
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return Today
            ElseIf LANRERO.UseCalendar = False Then
                Return DateSerial(CType(Left(value, 4), Double) + 543, CInt(Mid(value, 6, 2)), CInt(Right(value, 2)))
            Else
                Return DateSerial(CInt(Left(value, 4)), CInt(Mid(value, 6, 2)), CInt(Right(value, 2)))
            End If
        Catch ex As Exception
            Return Today
        End Try
    End Function

    Public Shared Function DateStringTH(ByVal value As String) As Date
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return Today
            ElseIf LANRERO.UseCalendar = False Then
                ' Input is dd?MM?yyyy by position; 543 is added to the year when LANRERO.UseCalendar
                ' is False.
                Return DateSerial(CType(Right(value, 4), Double) + 543, CInt(Mid(value, 4, 2)), CInt(Left(value, 2)))
            Else
                ' The year is used as written. DateSerial rolls an impossible day forward, so
                ' "31/04/2024" gives 1 May 2024.
                Return DateSerial(CInt(Right(value, 4)), CInt(Mid(value, 4, 2)), CInt(Left(value, 2)))
            End If
        Catch ex As Exception
            Return Today
        End Try
    End Function

    ''' <summary>
    ''' The date is read day-first by position (day 1-2, month 4-5, year as the last four
    ''' characters). It is rebuilt as "yyyy/MM/dd time" and parsed with the current culture. For
    ''' example, "07/05/2024" with "13:45" gives 7 May 2024 13:45, and the year becomes 2567 when
    ''' LANRERO.UseCalendar is False. Any parse failure gives Today at midnight.
    ''' </summary>
    Public Shared Function DateTimeStringEN(ByVal valueDate As String, ByVal valueTime As String) As Date
        Try
            If IsDBNull(valueDate) OrElse valueDate Is Nothing Then
                Return Today
            ElseIf LANRERO.UseCalendar = False Then
                Return Convert.ToDateTime((CType(Right(valueDate, 4), Double) + 543) & "/" & Mid(valueDate, 4, 2) & "/" & Left(valueDate, 2) & " " & valueTime)
            Else
                Return Convert.ToDateTime(Right(valueDate, 4) & "/" & Mid(valueDate, 4, 2) & "/" & Left(valueDate, 2) & " " & valueTime)
            End If
        Catch ex As Exception
            Return Today
        End Try
    End Function

    ''' <summary>
    ''' Only the hour and minute parts are used and seconds are always zero, so "13:45:30" gives
    ''' 13:45:00. TimeSerial puts the time on 1 January of year 1, while a failure, such as text
    ''' without a colon, returns Today instead.
    ''' </summary>
    Public Shared Function TimeString(ByVal value As String) As Date
        Try
            If IsDBNull(value) OrElse value Is Nothing Then
                Return Today
            Else
                Dim v() As String = value.Split(":"c)
                Return TimeSerial(CInt(v(0)), CInt(v(1)), CInt("00"))
            End If
        Catch ex As Exception
            Return Today
        End Try
    End Function

    ''' <summary>
    ''' Date.MinValue counts as empty. Midnight on 1 January of year 1 is exactly what
    ''' TimeString("00:00") returns, so that round trip gives "" rather than "00:00:00".
    ''' </summary>
    Public Shared Function StringTime(ByVal value As Date, ByVal Split As String) As String
        Dim result As String = ""
        Try
            If IsDBNull(value) OrElse value = Nothing Then
                Return ""
            Else
                result = value.Hour.ToString("00") & Split & value.Minute.ToString("00") & Split & value.Second.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Seconds are dropped, not rounded, so 13:05:59 with ":" gives "13:05".
    ''' </summary>
    Public Shared Function StringTimeHHMM(ByVal value As Date, ByVal Split As String) As String
        Dim result As String = ""
        Try
            If IsDBNull(value) OrElse value = Nothing Then
                Return ""
            Else
                result = value.Hour.ToString("00") & Split & value.Minute.ToString("00")
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Input of exactly 10 characters is sliced at fixed positions, whatever its separators are.
    ''' Any other length is split on "/" and each part padded, so "2024/5/7" gives "07/05/2024".
    ''' Non-numeric parts, a count other than three, or Nothing all end in the catch, and the input
    ''' is returned unchanged.
    ''' </summary>
    Public Shared Function StringDDMMYYYY(ByVal valueYYYYMMDD As String) As String
        Try
            Dim YY As String
            Dim MM As String
            Dim DD As String

            If valueYYYYMMDD.Length = 10 Then
                YY = valueYYYYMMDD.Substring(0, 4)
                MM = valueYYYYMMDD.Substring(5, 2)
                DD = valueYYYYMMDD.Substring(8, 2)
            Else
                Dim v() As String = valueYYYYMMDD.Split("/"c)
                If v.Length = 3 Then
                    YY = String.Format("{0:0000}", Integer.Parse(v(0)))
                    MM = String.Format("{0:00}", Integer.Parse(v(1)))
                    DD = String.Format("{0:00}", Integer.Parse(v(2)))
                Else
                    ' The throw only serves to reach the catch, so the input comes back unchanged.
                    Throw New Exception("An exception has occurred.")
                End If
            End If
            Return DD & "/" & MM & "/" & YY
        Catch ex As Exception
            Return valueYYYYMMDD
        End Try
    End Function

    ''' <summary>
    ''' The day, month and year are sliced at fixed positions and passed through DateSerial as a
    ''' validity check. The month abbreviation comes from the current culture, while the year digits
    ''' are placed into the format string and printed as written. Under an English culture,
    ''' "2024/05/07" gives "May 2024". Letters in split such as d, M or y are read as format
    ''' specifiers.
    ''' </summary>
    Public Shared Function StringMMMYYYY(ByVal valueYYYYMMDD As String, Optional ByVal split As String = " ") As String
        Try
            Dim DD As String = valueYYYYMMDD.Substring(8, 2)
            Dim MM As String = valueYYYYMMDD.Substring(5, 2)
            Dim YY As String = valueYYYYMMDD.Substring(0, 4)
            Dim date1 = DD & "/" & MM & "/" & YY
            date1 = DateSerial(CInt(YY), CInt(MM), CInt(DD)).ToString("MMM" + split + YY)
            Return date1
        Catch ex As Exception
            Return valueYYYYMMDD
        End Try
    End Function

    ''' <summary>
    ''' Same slicing and culture rules as StringMMMYYYY. "2024/05/07" with "-" gives "07-May-2024"
    ''' under an English culture.
    ''' </summary>
    Public Shared Function StringDDMMMYYYY(ByVal valueYYYYMMDD As String, Optional ByVal split As String = " ") As String
        Try
            Dim DD As String = valueYYYYMMDD.Substring(8, 2)
            Dim MM As String = valueYYYYMMDD.Substring(5, 2)
            Dim YY As String = valueYYYYMMDD.Substring(0, 4)
            Dim date1 = DD & "/" & MM & "/" & YY
            date1 = DateSerial(CInt(YY), CInt(MM), CInt(DD)).ToString("dd" + split + "MMM" + split + YY)
            Return date1
        Catch ex As Exception
            Return valueYYYYMMDD
        End Try
    End Function

    ''' <summary>
    ''' The year is parsed only to build the date. An impossible day rolls forward, so "2024/04/31"
    ''' gives "01 May" under an English culture.
    ''' </summary>
    Public Shared Function StringDDMMM(ByVal valueYYYYMMDD As String, Optional ByVal split As String = " ") As String
        Try
            Dim DD As String = valueYYYYMMDD.Substring(8, 2)
            Dim MM As String = valueYYYYMMDD.Substring(5, 2)
            Dim YY As String = valueYYYYMMDD.Substring(0, 4)
            Dim date1 = DD & "/" & MM & "/" & YY
            date1 = DateSerial(CInt(YY), CInt(MM), CInt(DD)).ToString("dd" + split + "MMM")
            Return date1
        Catch ex As Exception
            Return valueYYYYMMDD
        End Try
    End Function

    ''' <summary>
    ''' Pure slicing with no date check, so "2024-05-07" with "." gives "07.05.2024". Blank or
    ''' whitespace-only input is returned as is. Input shorter than 10 characters makes Substring
    ''' throw, and the input is returned.
    ''' </summary>
    Public Shared Function StringDDMMYYYY(ByVal valueYYYYMMDD As String, ByVal Split As String) As String
        Try
            If Not (valueYYYYMMDD.Trim = "") Then
                Dim DD As String = valueYYYYMMDD.Substring(8, 2)
                Dim MM As String = valueYYYYMMDD.Substring(5, 2)
                Dim YY As String = valueYYYYMMDD.Substring(0, 4)
                Return DD & Split & MM & Split & YY
            Else
                Return valueYYYYMMDD
            End If
        Catch ex As Exception
            Return valueYYYYMMDD
        End Try
    End Function

    ''' <summary>
    ''' The parts are strings, so the "{0:00}" format does not pad them and they stay as given.
    ''' "2024/5/7" with "-" gives "7-5-24", while "2024/05/07" gives "07-05-24". Fewer than three
    ''' parts, or a year under four characters, throws into the catch and returns the input.
    ''' </summary>
    Public Shared Function StringDDMMYY(ByVal valueYYYYMMDD As String, ByVal Split As String) As String
        Try
            Dim MM As String
            Dim DD As String
            Dim YY As String

            Dim v() As String = valueYYYYMMDD.Split("/"c)

            If v.Length > 0 Then
                YY = v(0).Substring(2, 2)
                MM = v(1)
                DD = v(2)
                Return String.Format("{0:00}", DD) & Split & String.Format("{0:00}", MM) & Split & String.Format("{0:00}", YY)
            Else
                Return valueYYYYMMDD
            End If
        Catch ex As Exception
            Return valueYYYYMMDD
        End Try
    End Function

    ''' <summary>
    ''' The day-first counterpart of the one-argument StringDDMMYYYY: "7/5/2024" gives "2024/05/07".
    ''' Any input without exactly three numeric parts is returned unchanged.
    ''' </summary>
    Public Shared Function StringYYYYMMDD(ByVal valueDDMMYYYY As String) As String
        Try
            Dim MM As String
            Dim DD As String
            Dim YY As String

            Dim v() As String = valueDDMMYYYY.Split("/"c)

            If v.Length = 3 Then
                DD = String.Format("{0:00}", Integer.Parse(v(0)))
                MM = String.Format("{0:00}", Integer.Parse(v(1)))
                YY = String.Format("{0:0000}", Integer.Parse(v(2)))
            Else
                Throw New Exception("An exception has occurred.")
            End If

            Return YY & "/" & MM & "/" & DD
        Catch ex As Exception
            Return valueDDMMYYYY
        End Try
    End Function

    ''' <summary>
    ''' Fixed positions skip the separators, so "2024-05-07" gives "240507". Nothing or shorter
    ''' input ends in the catch, and the input is returned.
    ''' </summary>
    Public Shared Function StringYYMMDD(ByVal valueYYYY_MM_DD As String) As String
        Try
            Dim DD As String
            Dim MM As String
            Dim YY As String

            YY = valueYYYY_MM_DD.Substring(2, 2)
            MM = valueYYYY_MM_DD.Substring(5, 2)
            DD = valueYYYY_MM_DD.Substring(8, 2)

            Return YY & MM & DD
        Catch ex As Exception
            Return valueYYYY_MM_DD
        End Try
    End Function

    ''' <summary>
    ''' Keeps the first seven characters, so "2024/05/07" gives "2024/05". Shorter input comes back
    ''' whole, and Nothing gives "".
    ''' </summary>
    Public Shared Function StringYYYYMM(ByVal valueYYYYMMDD As String) As String
        Try

            Return Left(valueYYYYMMDD, 7)
        Catch ex As Exception
            Return Left(valueYYYYMMDD, 7)
        End Try
    End Function

    ''' <summary>
    ''' Expects eight digits with no separators, so "20240507" with "-" gives "2024-05-07". Already
    ''' delimited input is sliced at the same positions, and input under eight characters is
    ''' returned unchanged.
    ''' </summary>
    Public Shared Function StringYYYYMMDD(ByVal valueYYYYMMDD As String, ByVal Split As String) As String
        Try
            Dim YY As String = valueYYYYMMDD.Substring(0, 4)
            Dim MM As String = valueYYYYMMDD.Substring(4, 2)
            Dim DD As String = valueYYYYMMDD.Substring(6, 2)
            Return YY & Split & MM & Split & DD
        Catch ex As Exception
            Return valueYYYYMMDD
        End Try
    End Function

    ''' <summary>
    ''' A Double can never be DBNull, and "= Nothing" is the same test as zero, so zero gives "0.00"
    ''' even when Digits is 4. Any Digits value other than 4 gives two decimals. For example, 1234.5
    ''' gives "1,234.50", with separators from the current culture.
    ''' </summary>
    Public Shared Function StringMoney(ByVal Value As Double, Optional Digits As Integer = 2) As String
        Dim result As String = ""
        Try
            If IsDBNull(Value) OrElse Value = Nothing OrElse Value = 0 Then
                Return "0.00"
            Else
                If Digits = 4 Then
                    Return Value.ToString("#,##0.0000")
                Else
                    Return Value.ToString("#,##0.00")
                End If
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Spells an amount in Thai baht and satang by walking the text of Format(Money, "##0.00") one
    ''' character at a time.
    ''' </summary>
    Public Shared Function StringMoney_(ByVal Money As Double) As String
        Dim k As Integer
        Dim i As Integer
        Dim Kum As Boolean
        Try
            StringMoney_ = ""
            ' "##0.00" gives no group separators, so 1234 becomes "1234.00" and the loop meets
            ' only digits and the decimal point.
            Dim C As String = Format(Money, "##0.00")
            Dim A As String
            Dim Sel1 As String
            Sel1 = C
            Dim x As Integer
            x = Len(C)
            For k = 1 To x
                A = Mid(Trim(Sel1), k, 1)
                Dim t1 As Double
                ' At each step C holds the text from the current digit to the end (see the update
                ' at the end of the loop). So t1 is this digit's value together with everything
                ' after it, and its size picks the place word. For 1234.00, t1 runs 1234, 234, 34,
                ' 4, which gives หนึ่งพัน, สองร้อย, สามสิบ, สี่, then บาท at the point and ถ้วน.
                t1 = C
                If A <> "0" Then
                    Select Case A
                        Case "."
                            ' The decimal point closes the baht part; the jump leaves k on the
                            ' point, so the satang loop starts at the next character. Below one
                            ' baht only the satang are read.
                            If StringMoney_ <> "" OrElse Val(C) = 0 Then StringMoney_ = StringMoney_ & "บาท"
                            GoTo a1
                        Case 9
                            StringMoney_ = StringMoney_ & "เก้า"
                        Case 8
                            StringMoney_ = StringMoney_ & "แปด"
                        Case 7
                            StringMoney_ = StringMoney_ & "เจ็ด"
                        Case 6
                            StringMoney_ = StringMoney_ & "หก"
                        Case 5
                            StringMoney_ = StringMoney_ & "ห้า"
                        Case 4
                            StringMoney_ = StringMoney_ & "สี่"
                        Case 3
                            StringMoney_ = StringMoney_ & "สาม"
                        Case 2
                            ' A 2 reads ยี่ only when the remaining value is in the twenties, so
                            ' 25.00 gives ยี่สิบห้า, while 2.00 and 200.00 use สอง.
                            If (t1 >= 20 And t1 <= 29.99) Then
                                StringMoney_ = StringMoney_ & "ยี่"
                            Else
                                StringMoney_ = StringMoney_ & "สอง"
                            End If
                        ' A 1 reads หนึ่ง at hundreds and above, is silent in the tens so only สิบ
                        ' is written, and reads เอ็ด in the ones after other digits, so 11.00 gives
                        ' สิบเอ็ดบาทถ้วน and 1.00 หนึ่งบาทถ้วน.
                        Case 1
                            If t1 >= 100 Then
                                StringMoney_ = StringMoney_ & "หนึ่ง"
                            ElseIf t1 >= 10 Then
                                StringMoney_ = StringMoney_ & ""
                            ElseIf k = 1 Then
                                StringMoney_ = StringMoney_ & "หนึ่ง"
                            Else
                                StringMoney_ = StringMoney_ & "เอ็ด"
                            End If
                    End Select
                    Select Case t1
                        Case Is >= 1000000
                            StringMoney_ = StringMoney_ & "ล้าน"
                        Case Is >= 100000
                            StringMoney_ = StringMoney_ & "แสน"
                        Case Is >= 10000
                            StringMoney_ = StringMoney_ & "หมื่น"
                        Case Is >= 1000
                            StringMoney_ = StringMoney_ & "พัน"
                        Case Is >= 100
                            StringMoney_ = StringMoney_ & "ร้อย"
                        Case Is >= 10
                            StringMoney_ = StringMoney_ & "สิบ"
                    End Select
                End If
                ' Keeps the suffix after the current character, so t1 on the next pass starts at
                ' the next digit.
                C = Right(Sel1, x - k)
            Next
' After the jump, k still points at the decimal point and C holds the suffix that starts with it,
' for example ".25".
a1:
            Kum = False
            ' The last two characters are the satang digits. When they are "00", the text ends
            ' with ถ้วน instead of satang words.
            C = Right(C, 2)
            If Val(C) > 0 Then
                ' Walks the two satang digits, with t1 again being the remaining value. Worked
                ' example for .25: t1=25 gives ยี่ and สิบ, then t1=5 gives ห้า, and the empty
                ' suffix adds สตางค์.
                For i = k + 1 To x
                    A = Mid$(Trim$(Sel1), i, 1)
                    Dim t1 As Double
                    t1 = Val(C)
                    ' Kum records that a zero has been seen in the satang. A following 1 then
                    ' reads หนึ่ง instead of เอ็ด, so .01 gives หนึ่งสตางค์ while .11 gives
                    ' สิบเอ็ดสตางค์.
                    If A = "0" Then Kum = True
                    If A <> "0" Then
                        Select Case A
                            Case 9
                                StringMoney_ = StringMoney_ & "เก้า"
                            Case 8
                                StringMoney_ = StringMoney_ & "แปด"
                            Case 7
                                StringMoney_ = StringMoney_ & "เจ็ด"
                            Case 6
                                StringMoney_ = StringMoney_ & "หก"
                            Case 5
                                StringMoney_ = StringMoney_ & "ห้า"
                            Case 4
                                StringMoney_ = StringMoney_ & "สี่"
                            Case 3
                                StringMoney_ = StringMoney_ & "สาม"
                            Case 2
                                If (t1 >= 20 And t1 <= 29.99) Then
                                    StringMoney_ = StringMoney_ & "ยี่"
                                Else
                                    StringMoney_ = StringMoney_ & "สอง"
                                End If
                            Case 1
                                If t1 >= 100 Then
                                    StringMoney_ = StringMoney_ & "หนึ่ง"
                                ElseIf t1 >= 10 Then
                                    StringMoney_ = StringMoney_ & ""
                                ElseIf Kum = True Then
                                    StringMoney_ = StringMoney_ & "หนึ่ง"
                                Else
                                    StringMoney_ = StringMoney_ & "เอ็ด"
                                End If
                            Case 0
                                Kum = True
                        End Select
                        If t1 >= 10 Then
                            StringMoney_ = StringMoney_ & "สิบ"
                        End If
                    End If
                    C = Right(Sel1, x - i)
                    ' This sits outside the nonzero test, so the satang word is still added when
                    ' the last digit is 0. For example, .50 gives ห้าสิบสตางค์.
                    If C = "" Then StringMoney_ = StringMoney_ & "สตางค์"
                Next
            Else
                StringMoney_ = StringMoney_ & "ถ้วน"
            End If
        Catch ex As Exception
            ' Any failure gives an empty result and shows a message box, so this should only run
            ' where a UI is available.
            StringMoney_ = ""
            MessageBox.Show(ex.Message, "StringMoney")
        End Try
    End Function

    Public Shared Function StringQty(ByVal Qty As Integer) As String
        Dim k As Integer
        Dim i As Integer
        Try
            StringQty = ""
            ' "###0" has no group separators, so each character of C is a digit of the quantity.
            Dim C As String = Format(Qty, "###0")
            Dim A As String
            Dim Sel1 As String
            Sel1 = C
            Dim x As Integer
            x = Len(C)
            For k = 1 To x
                A = Mid(Trim(Sel1), k, 1)
                Dim t1 As Integer
                ' As in StringMoney_, t1 is the current digit together with all digits after it.
                t1 = C
                ' Digits from the millions upward are read as their own group when higher digits exist.
                If x > 7 AndAlso Len(C) >= 7 Then t1 = t1 \ 1000000
                If A <> "0" Then
                    Select Case A
                        Case 9
                            StringQty = StringQty & "เก้า"
                        Case 8
                            StringQty = StringQty & "แปด"
                        Case 7
                            StringQty = StringQty & "เจ็ด"
                        Case 6
                            StringQty = StringQty & "หก"
                        Case 5
                            StringQty = StringQty & "ห้า"
                        Case 4
                            StringQty = StringQty & "สี่"
                        Case 3
                            StringQty = StringQty & "สาม"
                        Case 2
                            If (t1 >= 20 And t1 <= 29) Then
                                StringQty = StringQty & "ยี่"
                            Else
                                StringQty = StringQty & "สอง"
                            End If
                        Case 1
                            If t1 >= 100 Then
                                StringQty = StringQty & "หนึ่ง"
                            ElseIf t1 >= 10 Then
                                StringQty = StringQty & ""
                            ElseIf x = 1 Then
                                StringQty = StringQty & "หนึ่ง"
                            Else
                                StringQty = StringQty & "เอ็ด"
                            End If
                    End Select
                    Select Case t1
                        Case Is >= 1000000
                            StringQty = StringQty & "ล้าน"
                        Case Is >= 100000
                            StringQty = StringQty & "แสน"
                        Case Is >= 10000
                            StringQty = StringQty & "หมื่น"
                        Case Is >= 1000
                            StringQty = StringQty & "พัน"
                        Case Is >= 100
                            StringQty = StringQty & "ร้อย"
                        Case Is >= 10
                            StringQty = StringQty & "สิบ"
                    End Select
                End If
                ' For more than seven digits, ล้าน is written once, after the digit that leaves
                ' exactly seven characters. For example, 12,345,678: t1 is cut to 12 and then 2,
                ' which gives สิบ and สอง, then ล้าน, then สามแสน and onward.
                If x > 7 AndAlso Len(C) = 7 Then StringQty = StringQty & "ล้าน"
                C = Right(Sel1, x - k)
                ' Lets queued window messages run between digits, so event handlers can run while
                ' this method is working.
                Application.DoEvents()
            Next
        Catch ex As Exception
            StringQty = ""
            MessageBox.Show(ex.Message, "StringQty")
        End Try
    End Function

    Public Shared Function StringThaiBaht(ByVal pAmount As Double) As String
        Dim strAmount, strSatang As String
        Dim s As String, r As String

        ' Zero is answered directly, because NumberToText gives no words for 0.
        If (pAmount = 0) Then
            Return "ศูนย์บาทถ้วน"
        Else
            Try
                ' "###0.00" always leaves two satang digits after the point. 1234.5 becomes
                ' "1234.50", so the satang are the last two characters and the baht are everything
                ' before the last three.
                strAmount = Strings.Format(pAmount, "###0.00")
                strSatang = Strings.Mid(strAmount, Len(strAmount) - 1, 2)
                strAmount = Strings.Mid(strAmount, 1, Len(strAmount) - 3)

                ' For 1234.5, the baht text is หนึ่งพันสองร้อยสามสิบสี่ and the satang text is
                ' ห้าสิบ. The result is that text, then บาท, then ห้าสิบ, then สตางค์. For 0.25,
                ' the baht part "0" gives "", so only ยี่สิบห้าสตางค์ is returned.
                r = NumberToText(CDbl(strAmount))
                ' An empty baht text takes only the satang words, if any.
                If r <> "" Then
                    If CDbl(strSatang) <> 0 Then
                        s = NumberToText(CDbl(strSatang))
                    Else
                        s = ""
                    End If
                    If s.Trim = "" Then
                        r = r & "บาทถ้วน"
                    Else
                        r = r & "บาท" & s & "สตางค์"
                    End If
                ElseIf CDbl(strSatang) <> 0 Then
                    r = NumberToText(CDbl(strSatang)) & "สตางค์"
                End If
                Return r
            Catch Ex As Exception
                ' On failure, a message is shown and the plain grouped number comes back, for
                ' example "1,234.50", instead of words.
                System.Windows.Forms.MessageBox.Show(Ex.Message, "StringThaiBaht")
                Return pAmount.ToString("#,##0.00")
            End Try
        End If

    End Function

    ''' <summary>
    ''' Builds the words from right to left. I=0 is the ones digit, and each digit's words are
    ''' prepended to strText.
    ''' </summary>
    Private Shared Function NumberToText(ByVal pAmount As Double) As String

        Dim aNumber(0 To 10) As String
        aNumber(0) = ""
        aNumber(1) = "หนึ่ง"
        aNumber(2) = "สอง"
        aNumber(3) = "สาม"
        aNumber(4) = "สี่"
        aNumber(5) = "ห้า"
        aNumber(6) = "หก"
        aNumber(7) = "เจ็ด"
        aNumber(8) = "แปด"
        aNumber(9) = "เก้า"
        aNumber(10) = "สิบ"

        Dim aDigit(0 To 6) As String
        aDigit(0) = ""
        aDigit(1) = "สิบ"
        aDigit(2) = "ร้อย"
        aDigit(3) = "พัน"
        aDigit(4) = "หมื่น"
        aDigit(5) = "แสน"
        aDigit(6) = "ล้าน"

        Dim strAmount As String, strCount As String, strDigit As String, strText As String = ""
        Dim intLen As Integer, I As Integer, intGrp As Integer
        Dim lastDigit As String = ""

        Try
            strAmount = pAmount.ToString
            intLen = Len(strAmount)

            For I = 0 To intLen - 1
                ' intGrp is the place within a six-digit group. I=0 to 6 give 0 to 6, I=7 gives 1
                ' and I=12 gives 6, so the tens place and the ล้าน word repeat for every six
                ' digits.
                intGrp = I - 6 * ((I - 1) \ 6)
                strCount = Strings.Mid(strAmount, Len(strAmount) - I, 1)
                strDigit = ""

                Select Case intGrp
                    Case 0
                        ' A ones digit of 1 reads เอ็ด only when there are more digits, so 21
                        ' gives ยี่สิบเอ็ด and 1 gives หนึ่ง.
                        If strCount = "1" And intLen > 1 Then
                            strDigit = "เอ็ด"
                        ElseIf strCount <> "0" Then
                            strDigit = aNumber(strCount)
                        End If
                        lastDigit = strCount
                    Case 1
                        If strCount = "1" Then
                            strDigit = aDigit(intGrp)
                        ElseIf strCount = "2" Then
                            strDigit = "ยี่" & aDigit(intGrp)
                        ElseIf strCount <> "0" Then
                            strDigit = aNumber(strCount) & aDigit(intGrp)
                        End If
                        ' The special case for x01: when the tens digit is 0 and the ones digit
                        ' was 1, the เอ็ด already written is discarded and replaced by หนึ่ง. For
                        ' example, 101 gives หนึ่งร้อยหนึ่ง.
                        If strCount = "0" AndAlso intLen > 2 AndAlso lastDigit = "1" AndAlso I = 1 Then
                            strText = ""
                            strDigit = "หนึ่ง"
                        End If
                    Case 2, 3, 4, 5
                        If strCount <> "0" Then
                            strDigit = aNumber(strCount) & aDigit(intGrp)
                        End If
                    Case 6
                        ' ล้าน is written even when the millions digit is 0, so 10,000,000 gives
                        ' สิบล้าน. A 1 with higher digits reads เอ็ดล้าน, so 11,000,000 gives
                        ' สิบเอ็ดล้าน.
                        If strCount = "0" Then
                            strDigit = "ล้าน"
                        ElseIf strCount = "1" And (intLen - 1) > I Then
                            strDigit = "เอ็ดล้าน"
                        Else
                            strDigit = aNumber(strCount) & aDigit(intGrp)
                        End If
                End Select

                strText = strDigit & strText
            Next
        Catch ex As Exception
            strText = ""
            ' A failure gives an empty string after a message box, which StringThaiBaht then
            ' treats as a missing baht part.
            MessageBox.Show(ex.Message, "NumberToText")
        End Try

        Return strText
    End Function

    Public Shared Function Image_To_Byte(ByVal iFile As String) As Byte()
        Try
            If IsDBNull(iFile) OrElse iFile Is Nothing Then
                Return Nothing
            Else
                ' Reads the whole file into one array sized to the file length, so an empty file
                ' gives a zero-length array. A missing path or an unreadable file gives Nothing.
                Dim fs As New FileStream(iFile, FileMode.Open, FileAccess.Read)
                Dim fsByte(fs.Length - 1) As Byte
                fs.Read(fsByte, 0, fsByte.Length)
                fs.Close()
                Return fsByte
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function Byte_To_Image(ByVal iFileByte() As Byte) As Image
        Try
            If IsDBNull(iFileByte) OrElse iFileByte Is Nothing Then
                Return Nothing
            Else
                ' The stream wraps the same array it then writes over itself from position 0, so
                ' the contents stay the same.
                Dim myStream As New System.IO.MemoryStream(iFileByte, True)
                myStream.Write(iFileByte, 0, iFileByte.Length)

                Dim iFile As Bitmap
                ' GDI+ needs the source stream to stay open for as long as a Bitmap built from it
                ' exists. Copying into a new Bitmap is what lets the source and the stream be
                ' released here. Data that is not an image gives Nothing.
                Using src As New Bitmap(myStream)
                    iFile = New Bitmap(src)
                End Using
                myStream.Close()

                Return iFile
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function Image_To_File(ByVal iFileByte() As Byte, ByVal iFileName As String) As Boolean
        Try
            ' The name is joined to the root of drive C, and FileMode.Create replaces any existing
            ' file. I/O errors and all other errors, such as a Nothing array, show different
            ' message boxes, and both return False.
            Dim fs As New FileStream("C:\" & iFileName, FileMode.Create, FileAccess.Write)
            fs.Write(iFileByte, 0, iFileByte.Length)
            fs.Flush()
            fs.Close()
            Return True
        Catch e As System.IO.IOException
            MessageBox.Show(e.Message, "IO")
            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Image_To_File")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' There is no catch, so failures from Save, such as an unsupported format, reach the caller.
    ''' </summary>
    Public Shared Function ImageToBase64(image As System.Drawing.Image, format As System.Drawing.Imaging.ImageFormat) As String
        Using ms As New System.IO.MemoryStream()
            ' Convert Image to byte[]
            image.Save(ms, format)
            Dim imageBytes As Byte() = ms.ToArray()

            ' Convert byte[] to Base64 String
            Return Convert.ToBase64String(imageBytes)
        End Using
    End Function

    ''' <summary>
    ''' Text that is not valid Base64 throws FormatException to the caller. The stream is not closed
    ''' because Image.FromStream needs it for the lifetime of the returned image.
    ''' </summary>
    Public Shared Function Base64ToImage(ByVal base64String As String) As Image
        Dim imageBytes() As Byte = Convert.FromBase64String(base64String)
        Dim ms As New MemoryStream(imageBytes, 0,
         imageBytes.Length)

        ' Convert byte[] to Image
        ms.Write(imageBytes, 0, imageBytes.Length)
        Return Image.FromStream(ms, True)
    End Function

    Public Shared Function ResizeImage(ByVal image As Image, ByVal size As Size,
    Optional ByVal preserveAspectRatio As Boolean = True) As Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        ' The smaller of the two scale ratios is used, so the result fits inside size. For 800x600
        ' into 400x400, the ratios are 0.5 and 0.667, so the result is 400x300.
        If preserveAspectRatio Then
            Dim originalWidth As Integer = image.Width
            Dim originalHeight As Integer = image.Height
            Dim percentWidth As Single = CType(size.Width, Single) / CType(originalWidth, Single)
            Dim percentHeight As Single = CType(size.Height, Single) / CType(originalHeight, Single)
            Dim percent As Single = If(percentHeight < percentWidth, percentHeight, percentWidth)
            newWidth = CType((originalWidth * percent), Integer)
            newHeight = CType((originalHeight * percent), Integer)
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        ' A width or height of 0 makes the Bitmap constructor throw, and there is no catch here.
        ' The caller owns the returned image.
        Dim newImage As Image = New Bitmap(newWidth, newHeight)
        Using graphicsHandle As Graphics = Graphics.FromImage(newImage)
            graphicsHandle.InterpolationMode =
             Drawing2D.InterpolationMode.Default
            graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
        End Using
        Return newImage
    End Function

    Public Shared Function Date_to_UnixTime(ByVal value As Date) As Long
        Dim UnixTime As Long = 0
        Try
            If IsDBNull(value) OrElse value = Nothing Then
                UnixTime = 0
            Else
                Dim addYear As Integer = 0
                ' When LANRERO.UseCalendar is False the epoch year moves back 543 to 1427, so a date
                ' whose year is 543 ahead gives the same count as the matching Gregorian date.
                If LANRERO.UseCalendar = False Then addYear = 543
                ' The date is treated as local time and the seconds are set to 0, so 12:34:56
                ' counts as 12:34:00. The difference is taken in UTC and the fractional seconds
                ' result is rounded into a Long. Date.MinValue gives 0.
                Dim startTime As New DateTime(value.Year, value.Month, value.Day, value.Hour, value.Minute, 0, 0, DateTimeKind.Local)
                Dim StartUnixTime As New DateTime(1970 - addYear, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)
                UnixTime = (startTime.ToUniversalTime() - StartUnixTime.ToUniversalTime()).TotalSeconds
            End If
        Catch ex As Exception
            UnixTime = 0
        End Try
        Return UnixTime
    End Function

    ''' <summary>
    ''' The date in the given format with the Gregorian (en-US) calendar, e.g. "yyyy-MM" gives
    ''' 2024-05 whatever calendar the machine uses.
    ''' </summary>
    Public Shared Function Date_toStringEN(ByVal value As Date, ByVal format As String) As String
        Try
            ' Date.MinValue gives "", and an invalid format string goes to the catch and also
            ' gives "".
            If value = Nothing Then Return ""
            Return value.ToString(format, New System.Globalization.CultureInfo("en-US"))
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
