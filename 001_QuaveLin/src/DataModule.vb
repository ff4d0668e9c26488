' Holds shared helpers and the program's startup routine. Main reads and decrypts numbered
' database names from DBConnect.ini, stops startup on any decrypt failure, then shows the login
' dialog and, after a successful login, the main MDI form, both as modal dialogs. The other
' functions are stateless conversions: Date values to and from "YYYY/MM/DD" strings, carton/piece
' quantities to a piece total and back, positive amounts to Thai words, and status codes to
' display text. The public fields and enums are module-wide globals that any caller can read or
' change.
Imports Microsoft.Win32
Module DataModule

    ''' <summary>
    ''' Created once when the module is first used, so every caller shares this single Database
    ''' instance.
    ''' </summary>
    Public db As New Database
    Public gListViewName As String

    ' Order Booking '
    Public Enum UpdateRecord As Integer
        FAIL = 0
        COMPLETE = 1
        CANCEL = 2
    End Enum

    ''' <summary>
    ''' Global result holder; the enum's FAIL, COMPLETE and CANCEL map to 0, 1 and 2, and the field
    ''' starts at FAIL (0) until something assigns it.
    ''' </summary>
    Public gUpdateStatus As UpdateRecord

#Region "Common Function"

    ' Clear Data in Form (txt, cbo, lblTo is txt value)
    Public Sub ClearDataInForm(ByRef ContainObj As Object, ByVal LabelName As String)
        Try

            Dim c1 As Control

            ' ContainObj is late-bound, so any object exposing a Controls collection works, such
            ' as a Form, Panel or GroupBox.
            For Each c1 In ContainObj.Controls

                'Clear Textbox
                If TypeOf c1 Is TextBox Or TypeOf c1 Is ComboBox Then
                    c1.Text = ""
                ElseIf TypeOf c1 Is Label Then
                    ' Uses the VB Like operator, so LabelName is a wildcard pattern; "lb*" matches
                    ' every label whose name starts with "lb".
                    If c1.Name Like LabelName Then
                        c1.Text = ""
                    End If
                End If

                ' A TabControl's children are TabPages, which derive from Panel, so the next
                ' recursion level clears each page. Nested containers always use "lb*", whatever
                ' pattern the caller passed in.
                If TypeOf c1 Is GroupBox Or TypeOf c1 Is Panel Or TypeOf c1 Is TabControl Then
                    ClearDataInForm(c1, "lb*")
                End If
            Next c1

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ClearDataInForm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ' Get Local Calendar Type
    Public Function GetCalendarType() As Int16
        With Registry.CurrentUser
            ' Opens the current user's regional settings key read-only; Using closes the key even
            ' when Return leaves the block early.
            Using key As RegistryKey = .OpenSubKey("Control Panel\international", False)
                Dim varSystemDate As String = key.GetValue("sShortDate", "")
                ' The registry value is read as a string and converted to Int16 by the function's
                ' return type, so "7" becomes 7.
                Return CStr(key.GetValue("iCalendarType", ""))
            End Using
        End With
    End Function

    ' Convert Date Format (string, int) from source date format to YYYY/MM/DD
    Public Function ConvertDateFormat(ByVal SourceDate As Date) As String
        ' Month and day are zero-padded to two digits but the year is not, e.g. 5 Jan 2004 gives
        ' "2004/01/05".
        ConvertDateFormat = Year(SourceDate).ToString & "/" & Format(Month(SourceDate), "00") & "/" & Format(DateAndTime.Day(SourceDate), "00")
    End Function

    ''' <summary>
    ''' Gives the same fields as ConvertDateFormat with hyphens instead of slashes, e.g.
    ''' "2004-01-05".
    ''' </summary>
    Public Function ConvertDateToASAFormat(ByVal SourceDate As Date) As String
        ConvertDateToASAFormat = Year(SourceDate).ToString & "-" & Format(Month(SourceDate), "00") & "-" & Format(DateAndTime.Day(SourceDate), "00")
    End Function

    ' Revert Date Format 
    Public Function RevertDateFormat(ByVal txtDate As String) As Date
        Try
            Dim Year As String
            Dim Month As String
            Dim Day As String

            ' An empty string is replaced by CurrentDate, which must itself be in "YYYY/MM/DD"
            ' form for the fixed slicing below.
            If txtDate.Equals("") Then
                txtDate = CurrentDate
            End If

            ' Slicing is by fixed position: characters 1-4 are the year, 6-7 the month and the
            ' last two the day, so the separator character itself is never checked.
            Year = Left(txtDate, 4)
            Month = Mid(txtDate, 6, 2)
            Day = Right(txtDate, 2)

            ' When the Windows calendar setting reads 7, 543 is added to the parsed year before
            ' building the Date, e.g. "2012/01/30" becomes year 2555.
            If GetCalendarType() = 7 Then
                RevertDateFormat = DateSerial(Convert.ToInt16(Year) + 543, Convert.ToInt16(Month), Convert.ToInt16(Day))
            Else
                RevertDateFormat = DateSerial(Convert.ToInt16(Year), Convert.ToInt16(Month), Convert.ToInt16(Day))
            End If

        Catch ex As Exception
            ' After this message the function returns the default Date value, because no result
            ' was assigned.
            MessageBox.Show("Invalid Data Format.!!!", "RevertDateFormat", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ' Format DateString "2004/01/30" to DateString "30/01/2004"
    Public Function FormatDateToDDMMYY(ByVal txtDate As String) As String
        Dim Year As String
        Dim Month As String
        Dim Day As String

        ' An empty input leaves the result unassigned, so callers get Nothing rather than a
        ' formatted string.
        If txtDate <> "" Then
            Year = Left(txtDate, 4)
            Month = Mid(txtDate, 6, 2)
            Day = Right(txtDate, 2)

            FormatDateToDDMMYY = Day & "/" & Month & "/" & Year
        End If
    End Function

    ' Format DateString "2012/01/30" to DateString "550130"
    Public Function FormatDateToYYMMDD_Thai(ByVal txtDate As String) As String
        Dim tYear As Int16
        Dim tMonth As String
        Dim tDay As String
        ' Adds 543 to the four-digit year, and only its last two digits are kept: 2012 + 543 =
        ' 2555, giving "55".
        tYear = Convert.ToInt16(Left$(txtDate, 4)) + 543 ' For Thailand
        tMonth = Mid$(txtDate, 6, 2)
        tDay = Right$(txtDate, 2)

        FormatDateToYYMMDD_Thai = Right$(tYear.ToString, 2) & tMonth & tDay
    End Function

    ''' <summary>
    ''' Concatenates each character's Asc code with no separator, e.g. "AB" gives "6566", so the
    ''' result cannot be split back into characters.
    ''' </summary>
    Public Function StrToAscii(ByVal str As String) As String
        Dim char1 As Char

        For Each char1 In str
            StrToAscii &= Asc(char1)
        Next
    End Function

#End Region

    Public Sub Main()
        ' The filtered Catch below handles an exception only when this flag is True; the inner
        ' Catch sets it before rethrowing, so every failure inside the loop reaches that handler.
        Dim p_ErrorOnDecrypt = False
        LANRERO.GET_CALENDAR_TYPE()
        Try
            Dim ini As clsReadWriteINI
            Dim pStrName As String = "LANRERO"
            Dim pStrEnveName As String = ""
            Dim pIndex As Int16 = 0
            ini = New clsReadWriteINI
            ini.FileName = System.Windows.Forms.Application.StartupPath & "\DBConnect.ini"

            ' pStrName is first set to the non-empty "LANRERO" only so that the loop runs at least
            ' once; after that it holds each INI value just read.
            While Not pStrName = ""

                Try
                    ' Reads keys DBName1, DBName2, and so on from the [DatabaseName] section,
                    ' stopping at the first key that is missing or empty.
                    pStrName = ini.ReadINIFile("DatabaseName", "DBName" + (pIndex + 1).ToString)
                    If pStrName <> "" Then
                        pStrEnveName = Rijndael.Decrypt(pStrName)
                        If pStrEnveName <> "" Then
                            ' Entries are stored by zero-based index, so DBName1 goes into
                            ' DatabaseNameList(0).
                            LANRERO.DatabaseNameList(pIndex) = pStrEnveName
                        Else
                            ' A failed decrypt sets the flag and ends startup with an error.
                            p_ErrorOnDecrypt = True
                            Throw New Exception("DBName" + (pIndex + 1).ToString)
                        End If
                        pIndex = pIndex + 1
                    Else
                        pStrName = ""
                    End If
                Catch ex2 As Exception
                    pStrName = ""
                    p_ErrorOnDecrypt = True
                    Throw
                End Try

                Application.DoEvents()
            End While
        Catch ex As Exception When p_ErrorOnDecrypt = True
            ' Startup ends here: the login form is never created when any connection entry fails
            ' to decrypt.
            MessageBox.Show("Invalid Connection String.!!!" & vbNewLine & ex.Message, "Connection String", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        FormLogin = New frmLogin
        FormMDIMain = New frmMDIMain

        Try
            If FormLogin.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FormMDIMain.GroupID = FormLogin.GroupID
                FormMDIMain.UserID = FormLogin.UserID
                ' Set only after a successful login and before the main form opens.
                p_IsMdiLoadAlready = True

                FormLogin.Dispose()
                FormLogin.Close()

                ' The main form is shown modally, so Main, and with it the application, returns
                ' only after that form closes.
                FormMDIMain.ShowDialog()
                FormMDIMain.Dispose()
                FormMDIMain.Close()
            Else
                Application.Exit()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Close FormMain Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Public Function Re_Connect_Login() As Boolean
        Re_Connect_Login = False
        Try
            ' Any exception from the reconnect attempt is shown and the function returns False.
            Re_Connect_Login = FormMDIMain.Auto_Reconnect_Database()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "New_Login")
        End Try
    End Function

    ' Set Selection
    Public Sub SetSelection(ByVal myTxt As TextBox)
        myTxt.Focus()
        myTxt.SelectAll()
    End Sub

    Public Function ValidVan_1(ByVal VanNo As String) As Boolean
    End Function

    ' Get Thai Baht text 
    Public Function ThaiBaht(ByVal pamt As Double) As String
        '===========================================================================================
        'Function Name:     ThaiBaht
        'Purpose:           ค่าของ argument เป็นเงิน
        'Return value:      ค่าของเงิน <argument> เป็นตัวหนังสือภาษาไทย
        '                   โดยวิธีใช้ เช่น txtFiedsThaiText = ThaiBaht(การอ้างถึงคอนโทรล)
        '                                                               .Value
        'Example:           Colls = ThaiBaht(Text_Cash.Value)
        'Revisions:         No. 1
        '===========================================================================================
        Dim tstr As String, tsatang As Int16
        Dim tamnt, tlen_amt As Integer
        Dim tnum(10) As String
        Dim tch(10) As String
        Dim tlast(5) As String
        Dim tword(20) As String
        Dim j As Int16

        ' Zero and negative amounts return an empty string.
        If pamt <= 0 Then ' Not in range
            ThaiBaht = ""
            Exit Function
        Else
            ' Always gives two decimals, so tlen_amt is the number of integer digits, e.g. 1234.50
            ' gives "1234.50" and tlen_amt 4.
            tstr = Trim(Format(pamt, "##########0.00"))

            tlen_amt = Len(tstr) - 3

            'Clear Loop 1
            For j = 1 To 20
                tword(j) = ""
            Next
            'Clear Loop 1 - END

            tnum(1) = "หนึ่ง"
            tnum(2) = "สอง"
            tnum(3) = "สาม"
            tnum(4) = "สี่"
            tnum(5) = "ห้า"
            tnum(6) = "หก"
            tnum(7) = "เจ็ด"
            tnum(8) = "แปด"
            tnum(9) = "เก้า"

            tch(1) = "บาท"
            tch(2) = "สิบ"
            tch(3) = "ร้อย"
            tch(4) = "พัน"
            tch(5) = "หมื่น"
            tch(6) = "แสน"
            tch(7) = "ล้าน"
            tlast(1) = "สตางค์"
            tlast(2) = "เอ็ด" ' Special Word
            tlast(3) = "ยี่" ' Special Word
            tlast(4) = "ถ้วน"

            ' Integer digits fill tword(1) to tword(tlen_amt), left to right. Satang uses slots
            ' 11-12 and the closing word slot 13, so integer parts longer than 10 digits share
            ' those slots.
            For j = 1 To tlen_amt
                tamnt = Int(Val(Mid(tstr, j, 1)))

                If tamnt = 0 Then
                    tword(j) = "" ' null

                    ' Last Word point at Left of "ล้าน" Word
                    If (tlen_amt - j + 1) = 7 Then
                        tword(j) = tch(7) ' Add "ล้าน" Word
                    End If

                Else
                    ' Position of Char(7) "ล้าน"
                    If (tlen_amt - j + 1) > 7 Then
                        tsatang = tlen_amt - j - 5
                    Else
                        tsatang = tlen_amt - j + 1
                    End If

                    tword(j) = tnum(tamnt) & tch(tsatang)

                    ' Prevent to add Baht Word to Decimal String
                    If (tamnt = 1 And tsatang = 2) Then
                        tword(j) = tch(2) ' Remove "หนึ่ง" if it is second char (ให้ใช้คำว่า "สิบ" แทน "หนึ่งสิบ")
                    End If

                    If (tamnt = 2 And tsatang = 2) Then
                        tword(j) = tlast(3) & tch(tsatang) ' Change to "สอง" Word to "ยี่" Word
                    End If

                    If tsatang = 1 Then ' if it is last loop (Word "บาท")
                        tword(j) = tnum(tamnt)

                        ' A units digit of 1 becomes tlast(2) when the digit before it is not 0:
                        ' 21 ends in tlast(2), but 101 ends in tnum(1).
                        If (tamnt = 1 And tlen_amt > 1) Then
                            If (Mid(tstr, j - 1, 1) <> "0") Then
                                tword(j) = tlast(2) ' Change "หนึ่ง" to "เอ็ด" (ถ้าเป็นจำนวนเต็มให้ใช้ "เอ็ด"แทน "หนึ่ง")
                            End If
                        End If

                    End If

                    If tsatang = 7 Then ' if it is last loop (Word "ล้าน")
                        tword(j) = tnum(tamnt) & tch(tsatang)

                        ' Same rule for a 1 in the millions place when a higher digit precedes it,
                        ' e.g. 11,000,000.
                        If (tamnt = 1 And tlen_amt > 7) Then
                            If (Mid(tstr, j - 1, 1) <> "0") Then
                                tword(j) = tlast(2) & tch(tsatang) ' Change to "หนึ่ง" Word to "เอ็ด" Word Word "แสน,หมื่น,พัน..."
                            End If
                        End If

                    End If

                End If
            Next

            ' Add Baht Word to Integer String
            If Int(pamt) > 0 Then
                tword(tlen_amt) = tword(tlen_amt) & tch(1)
            End If

            ' Keeps the two satang digits after the decimal point, so tlen_amt is always 2 in the
            ' loop below.
            tstr = Mid(tstr, tlen_amt + 2, 2)
            tlen_amt = Len(tstr)
            ' End by "สตางค์"
            For j = 1 To tlen_amt
                ' Get single digit characters from right
                tamnt = Int(Val(Mid(tstr, j, 1)))

                If tamnt = 0 Then
                    tword(j + 10) = "" ' null
                Else

                    tsatang = (tlen_amt - j + 1)  ' Get Position of tch(tsatang)

                    tword(j + 10) = tnum(tamnt) & tch(tsatang)

                    '  Prevent to add Baht Word to Decimal String
                    If (tamnt = 1 And tsatang = 2) Then
                        tword(j + 10) = tch(2) ' Remove "หนึ่ง" if it is second char (ให้ใช้คำว่า "สิบ" แทน "หนึ่งสิบ")
                    End If

                    If (tamnt = 2 And tsatang = 2) Then
                        tword(j + 10) = tlast(3) & tch(tsatang) ' Change to "สอง" Word to "ยี่" Word
                    End If

                    If tsatang = 1 Then ' if it is last loop (Word "บาท")
                        ' At j = 2, Mid(tstr, 1, 1) is the satang tens digit, so 0.21 ends in
                        ' tlast(2) and 0.01 ends in tnum(1).
                        If (tamnt = 1 And Int(Val(Mid(tstr, j - 1, 1))) <> 0) Then
                            tword(j + 10) = tlast(2) ' Change "หนึ่ง" to "เอ็ด"
                        Else
                            tword(j + 10) = tnum(tamnt) ' Remove "Y" if it is second char
                        End If
                    End If

                End If
            Next

            If pamt <> 0 Then
                ' A zero satang part ends the text with tlast(4); otherwise the satang word
                ' tlast(1) follows the satang digits.
                If Val(tstr) = 0 Then
                    tword(13) = tlast(4)
                Else
                    tword(13) = tlast(1)
                End If
            End If

            'Clear All
            tstr = ""
            'Loop 2
            For j = 1 To 20
                tstr = tstr & tword(j)
            Next

            ThaiBaht = tstr

        End If
    End Function

    ' Convert CSPC type into PC
    Public Function CS_PCToQty(ByVal iQtyCS As String, ByVal iQtyPC As String, ByVal iPackSize As String) As Int32
        Dim _iCS As Int32
        Dim _iPC As Int32
        Dim _iSize As Int32

        ' Pack Size
        If Len(iPackSize) = 0 Then
            _iSize = 0
        Else
            _iSize = Convert.ToInt32(iPackSize)
        End If

        ' Carton
        If Len(iQtyCS) = 0 Then
            _iCS = 0
        Else
            _iCS = Convert.ToInt32(iQtyCS)
        End If

        ' Piece
        If Len(iQtyPC) = 0 Then
            _iPC = 0
        Else
            _iPC = Convert.ToInt32(iQtyPC)
        End If

        If _iSize = 0 Then
            CS_PCToQty = 0
        Else
            ' A zero carton and piece entry beeps and returns 0, as does a zero pack size.
            If _iCS = 0 And _iPC = 0 Then
                Beep()
                CS_PCToQty = 0
            Else
                ' Surplus pieces are folded into cartons first; e.g. CS "2", PC "14", size "12"
                ' gives 3 cartons and 2 pieces, so the result is 3*12 + 2 = 38.
                If _iPC >= _iSize Then
                    _iCS = _iCS + (_iPC \ _iSize)
                    _iPC = _iPC Mod _iSize
                End If
                CS_PCToQty = (_iCS * _iSize) + _iPC
            End If
        End If

    End Function

    ' Convert Piece into CSPC type
    Public Function QtyToCS_PC(ByVal PackSize As Int16, ByVal Qty As Int32) As String
        ' Format String "0/0"
        QtyToCS_PC = "0/0"

        ' Integer division and Mod split the total; e.g. pack size 12 and quantity 38 give "3/2".
        ' A pack size of zero or less keeps "0/0".
        If PackSize > 0 Then
            QtyToCS_PC = Convert.ToString(Qty \ PackSize)
            QtyToCS_PC &= "/"
            QtyToCS_PC &= Convert.ToString(Qty Mod PackSize)
        End If

    End Function

    ' Round number to the given decimal places
    Public Function CNumberRounding(ByVal Expression As Double, ByVal intDecimal As Int16)
        ' Format String "0.00"
        Return CDbl(FormatCurrency(Expression, intDecimal, TriState.True, TriState.True, TriState.True))
    End Function

    ''' <summary>
    ''' Values without explicit numbers: Holding = 0, Normal = 1, NewCust = 2.
    ''' </summary>
    Public Enum CustStatus
        Holding
        Normal
        NewCust
    End Enum

    ' Add-on 03/02/2013
    Public Enum TransactionType As Integer
        ToVanType = 1
        ReturnType = 2
        SalesType = 3
        CreditNoteType = 4
        AdjustStock = 5
        TransferType = 7
        AdjustByTake = 8
        AdjustStock_Warehouse = 9
        Received_Supplier = 11
        Return_Supplier = 21
        CreateFromOrderBooking = 32
        CreateCN = 33
        CreateFromPO = 34
        CreateInvoice = 35
        CreateIR = 39
        CreateTemporary = 37
        CreateCNTemporary = 38
    End Enum

    Public Enum DiscountType
        ITEM_DISCOUNT = 0
        GROUP_DISCOUNT = 1
        CUSTOMER_DISCOUNT = 2
        SHOPTYPE_DISCOUNT = 3
        BILL_DISCOOUNT = 4
    End Enum

    ' Add-on (End)

    Public gCriteria As String
    Public gCriteria2 As String

    ' Get Document Status
    Public Function ShowDocStatusDesc(ByVal StatusFlag As Char) As String
        ShowDocStatusDesc = ""

        ' O and Q are matched but leave the result empty, as does any flag not listed here.
        Select Case StatusFlag
            Case "C"c
                ShowDocStatusDesc = "C (Canceled)"
            Case "D"c
                ShowDocStatusDesc = "D (Downloaded)"
            Case "N"c
                ShowDocStatusDesc = "N (Normal)"
            Case "R"c
                ShowDocStatusDesc = "R (Ready to transfer)"
            Case "F"c
                ShowDocStatusDesc = "F (Transfer Stock Finish)" 'Input Return
            Case "P"c
                ShowDocStatusDesc = "P (Printed)"
            Case "E"c
                ShowDocStatusDesc = "E (Exported)"
            Case "O"c
            Case "Q"c
        End Select

    End Function

    Public Function ShowExportStatus(ByVal xExportStatus As Int16) As String
        ShowExportStatus = ""
        ' Any value other than 1 returns a single space, not an empty string.
        If xExportStatus = 1 Then
            ShowExportStatus = "E (Exported)"
        Else
            ShowExportStatus = " "
        End If
    End Function

    ' Get Document Status
    Public Function ShowPODocStatusDesc(ByVal StatusFlag As String) As String
        ShowPODocStatusDesc = ""

        ' Listed statuses pass through unchanged; any other text, including a different letter
        ' case, returns an empty string.
        Select Case StatusFlag
            Case "Canceled"
                ShowPODocStatusDesc = "Canceled"
            Case "Normal"
                ShowPODocStatusDesc = "Normal"
            Case "Approved"
                ShowPODocStatusDesc = "Approved"
            Case "Finished"
                ShowPODocStatusDesc = "Finished"
            Case "Pending"
                ShowPODocStatusDesc = "Pending"
            Case "Completed"
                ShowPODocStatusDesc = "Completed"
        End Select

    End Function

    Public Function TwipToPixel(ByVal TwipNum As Int32) As Int32
        ' Uses 15 twips per pixel; the Double quotient is rounded on conversion to Int32, e.g. 100
        ' / 15 = 6.67 gives 7.
        TwipToPixel = TwipNum / 15
    End Function

End Module
