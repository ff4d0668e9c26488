''' <summary>
''' Reads and writes payment documents: a PaymentHeader row per payment with PaymentDetail lines per
''' invoice and tender, an older flat Payment table, and the TransMoneyHeader transfer documents
''' that export reads link to payments by invoice. Each method builds one SQL statement in sSQL and
''' then calls an inherited Database helper (Execute_NonQuery, Fill_DataSet or a scalar reader) that
''' takes no SQL argument, so sSQL must be set right before that call. Many reads can be limited to
''' rows whose Export is 0 or NULL. The Update_ExportFlag variants and Export_Document change only
''' such rows, so a read followed by a flag update keeps those rows out of the next modified-only
''' read. Exceptions are caught in each method and, in most of them, shown in a message box; callers
''' get False, 0, an empty string or an unfilled DataSet instead.
''' </summary>
Public Class Payment
    Inherits Database
    ''' <summary>
    ''' Writes through to the inherited sSqlCmdText. Every method assigns or appends to it and then
    ''' calls a Database helper with no SQL argument, so whatever sSQL holds at that moment is the
    ''' statement that runs.
    ''' </summary>
    Private Property sSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared Boolean result that most methods return. Each method that returns it first assigns it
    ''' on every path, so a value left by an earlier call is not handed back.
    ''' </summary>
    Private lookup As Boolean
#Region "RECORD"
    ''' <summary>
    ''' One payment header in memory. Insert_Header writes every field except IsRecord, DocCode,
    ''' VanNo, TotalPayment, TotalInvoice, New_PaymentNo, PrefixCode, Status, TimeIn and TimeOut.
    ''' Update_Header rewrites only PaymentStatus, the eight tender totals and Note.
    ''' </summary>
    Public Structure HEADER
        Friend IsRecord As Boolean
        Friend PaymentNo As String
        Friend PaymentDate As String
        Friend SalesNo As String
        Friend CustNo As String
        ''' <summary>
        ''' Of the eight tender totals, only cash, cheque, transfer and discount go into the
        ''' totalbalance that Select_Header derives.
        ''' </summary>
        Friend TotalCash As Double
        Friend TotalCheq As Double
        Friend TotalDraff As Double
        Friend TotalTransfer As Double
        Friend TotalCoupon As Double
        Friend TotalDiscNote As Double
        Friend TotalOther As Double
        Friend TotalDisc As Double
        ''' <summary>
        ''' Export reads here take only headers with status 'P', and Cancel_Document sets 'C'.
        ''' </summary>
        Friend PaymentStatus As String
        Friend PaymentCode As String
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend VanNo As String
        Friend TotalPayment As Double
        Friend TotalInvoice As Double
        'Added 20 Jan 2009 for mapping data from Handytrader
        Friend New_PaymentNo As String
        Friend PrefixCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
        Friend Note As String
        'มีการ export ข้อมูลของท้ายบิล ของ Payment (TransMoneyHeader)
        Friend Flag1 As String
        ''' <summary>
        ''' Written through CInt. The export filters treat 0 or NULL as not yet exported, while
        ''' Get_Export counts only the value 1 as exported.
        ''' </summary>
        Friend Export As Short

        'Using with handytrader version 3
        Friend UniversalDateTime As String
        Friend TimeZone As String
        ''' <summary>
        ''' Written through CInt. Exist_Document filters on this column with 1 or 0.
        ''' </summary>
        Friend IsTemporary As Short
    End Structure
    ''' <summary>
    ''' One tender line of a payment. Insert_Detail writes PaymentNo, InvNo, PaymentType, CheqNo,
    ''' CheqDate, BankCode, PaymentAmt and PayInBank; company, branch, doc code and the mapping
    ''' fields are not part of that insert.
    ''' </summary>
    Public Structure DETAIL
        Friend IsRecord As Boolean
        Friend PaymentNo As String
        Friend InvNo As String
        Friend PaymentType As String
        Friend CheqNo As String
        Friend CheqDate As String
        Friend BankCode As String
        ''' <summary>
        ''' May be negative. Select_Detail_ByTransferMoney_Export splits groups by the sign of their
        ''' sum, and Select_Detail_Invoice_Export_Express keeps only positive lines.
        ''' </summary>
        Friend PaymentAmt As Double
        Friend PayInBank As String
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        'Added 20 Jan 2009 for mapping data from Handytrader
        Friend New_PaymentNo As String
        Friend PrefixCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
    End Structure
    ''' <summary>
    ''' Per-invoice view of a payment with a sequence number and one amount per invoice. This is the
    ''' same grouping Select_Detail_Inv produces from PaymentDetail.
    ''' </summary>
    Public Structure DETAIL_INV
        Friend IsRecord As Boolean
        Friend PaymentNo As String
        Friend Seq As Integer
        Friend InvNo As String
        Friend InvAmt As Double
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend PaymentCode As String
        'Added 20 Jan 2009 for mapping data from Handytrader
        Friend New_PaymentNo As String
        Friend PrefixCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
    End Structure
    ''' <summary>
    ''' Per-tender view of a payment with a sequence number and cheque fields. This is the same
    ''' grouping Select_Detail_Pay produces by summing PaymentAmt per type, cheque number, bank,
    ''' cheque date and pay-in bank.
    ''' </summary>
    Public Structure DETAIL_PAY
        Friend IsRecord As Boolean
        Friend PaymentNo As String
        Friend Seq As Integer
        Friend PaymentType As String
        Friend CheqNo As String
        Friend CheqDate As String
        Friend CheqBank As String
        Friend PayInBank As String
        Friend PaymentAmt As Double
        Friend CompanyID As String
        Friend BranchCode As String
        Friend DocCode As String
        Friend PaymentCode As String
        'Added 20 Jan 2009 for mapping data from Handytrader
        Friend New_PaymentNo As String
        Friend PrefixCode As String
        Friend Status As String
        Friend TimeIn As String
        Friend TimeOut As String
    End Structure
#End Region
    ''' <summary>
    ''' The class holds no state besides lookup and the inherited command text; connection and
    ''' execution come from the Database base.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Works on the flat Payment table, not PaymentHeader. The old customer and the invoice must
    ''' both match, so a second call with the same arguments changes nothing and returns 0. After an
    ''' error the message is shown and 0 is returned as well, the same as no match.
    ''' </summary>
    Public Function EditCustNoOfPayment(ByVal iInvNo As String, ByVal iOldCustNo As String, ByVal iNewCustNo As String) As Short
        'Purpose : Edit CustNo of Payment from OldCustNo to NewCustNo
        'Return :  Number of Row(s) affect (Success)
        Try
            sSQL = "UPDATE Payment SET "
            sSQL &= " CustNo = " & mFunction.CSQ(iNewCustNo)
            sSQL &= " WHERE CustNo = " & mFunction.CSQ(iOldCustNo)
            sSQL &= " AND InvNumber = " & mFunction.CSQ(iInvNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not edit record to Payment!" & ControlChars.CrLf & ex.Message _
            , "EditCustNoOfPayment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

    ''' <summary>
    ''' Filters on when rows were last modified, not on PayDate. LEFT(last_modified, 10) is compared
    ''' as text, so iFromDate and iToDate must be written in the same form as those ten characters,
    ''' and Between includes both ends. The inner join to Customer drops payments whose CustNo has
    ''' no customer row. On error the empty DataSet is still returned.
    ''' </summary>
    Public Function GetPaymentByTime(ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As New DataSet
        Try
            sSQL = "SELECT p.SalesNo, p.CustNo, c.CustName, c.OneTime, p.InvNumber, p.PayDate" _
                & ", p.CheqNo, p.CheqDate, p.CheqAmt, p.BankCode, p.BranchCode, p.PayType, p.PayAmt" _
                & ", p.PayDisc, p.PayNet, p.PayStatus"
            sSQL &= " FROM Payment p"
            sSQL &= " INNER JOIN Customer c ON p.CustNo = c.CustNo"
            sSQL &= " WHERE left(p.last_modified, 10) Between " & mFunction.CSQ(iFromDate) & " And " & mFunction.CSQ(iToDate)
            sSQL &= " ORDER BY p.SalesNo, p.PayDate, p.CustNo"
            Fill_DataSet(ds, "Payment")
        Catch ex As Exception
            MessageBox.Show("Could not read payment data!" & ControlChars.CrLf & ex.Message _
            , "GetPaymentByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Same columns, join and ordering as GetPaymentByTime, narrowed to one SalesNo. The two
    ''' queries have to be kept alike when either changes.
    ''' </summary>
    Public Function GetPaymentBySalesByTime(ByVal iSalesNo As String, ByVal iFromDate As String _
            , ByVal iToDate As String) As DataSet
        Dim ds As New DataSet
        Try
            sSQL = "SELECT p.SalesNo, p.CustNo, c.CustName, c.OneTime, p.InvNumber, p.PayDate" _
                & ", p.CheqNo, p.CheqDate, p.CheqAmt, p.BankCode, p.BranchCode, p.PayType, p.PayAmt" _
                & ", p.PayDisc, p.PayNet, p.PayStatus"
            sSQL &= " FROM Payment p"
            sSQL &= " INNER JOIN Customer c ON p.CustNo = c.CustNo"
            sSQL &= " WHERE p.SalesNo = " & mFunction.CSQ(iSalesNo)
            sSQL &= " AND left(p.last_modified, 10) Between " & mFunction.CSQ(iFromDate) & " And " & mFunction.CSQ(iToDate)
            sSQL &= " ORDER BY p.SalesNo, p.PayDate, p.CustNo"
            Fill_DataSet(ds, "Payment")
        Catch ex As Exception
            MessageBox.Show("Could not read payment data!" & ControlChars.CrLf & ex.Message _
                , "GetPaymentBySalesByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Returns each PayDate used by sales numbers in the inclusive range, ascending. GROUP BY
    ''' removes repeats, so three payments on one day give one row.
    ''' </summary>
    Public Function GetPayDateBySalesRange(ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
        Dim ds As New DataSet
        Try
            sSQL = "SELECT PayDate"
            sSQL &= " FROM Payment"
            sSQL &= " WHERE SalesNo Between " & mFunction.CSQ(iFromSalesNo) & " And " & mFunction.CSQ(iToSalesNo)
            sSQL &= " GROUP BY PayDate"
            sSQL &= " ORDER BY PayDate Asc"
            Fill_DataSet(ds, "PayDate")
        Catch ex As Exception
            MessageBox.Show("Could not read payment data!" & ControlChars.CrLf & ex.Message _
                , "GetPayDateBySalesRange", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Joins header to detail, so a payment appears once per detail line of that invoice and its
    ''' header totals repeat on each row. For example, a cash line and a cheque line give two rows,
    ''' both carrying the same TotalCash, which must not be added across rows.
    ''' </summary>
    Public Function GetPaymentByCustByInv(ByVal iCustNo As String, ByVal iInvNumber As String) As DataSet
        Dim ds As New DataSet
        Try
            sSQL = "SELECT h.PaymentNo, h.PaymentDate, h.SalesNo, h.CustNo" _
                & ", h.TotalCash, h.TotalCheq, h.TotalDraff, h.TotalTransfer, h.TotalDisc" _
                & ", d.InvNo, d.PaymentType, d.CheqNo, d.CheqDate, d.BankCode, d.PaymentAmt" _
                & " FROM PaymentHeader h" _
                & " INNER JOIN PaymentDetail d ON h.PaymentNo = d.PaymentNo" _
                & " WHERE h.CustNo = " & mFunction.CSQ(iCustNo) _
                & " AND d.InvNo = " & mFunction.CSQ(iInvNumber) _
                & " ORDER BY InvNo"
            Fill_DataSet(ds, "Payment")
        Catch ex As Exception
            MessageBox.Show("Could not read payment data!" & ControlChars.CrLf & ex.Message _
                , "GetPaymentByCustByInv", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function


    ''' <summary>
    ''' Reads the flat Payment table by PayDate, inclusive at both ends. With iModifiedOnly, only
    ''' rows whose Export is 0 or NULL come back.
    ''' </summary>
    Public Function GetPaymentByDate(ByVal iFromDate As String, ByVal iToDate As String _
        , ByVal iModifiedOnly As Boolean) As DataSet
        Dim ds As New DataSet
        Try
            sSQL = "SELECT CustNo, InvNumber, PayDate, CheqNo, CheqDate, CheqAmt"
            sSQL &= ", BankCode, BranchCode, PayType, InvDate, SalesNo, PayAmt, PayDisc, PayNet, PayStatus, Pass" 'Added PayNet, PayStatus on 16-04-2014
            sSQL &= " FROM Payment"
            sSQL &= " WHERE PayDate Between " & mFunction.CSQ(iFromDate) & " AND " & mFunction.CSQ(iToDate)
            If iModifiedOnly = True Then
                sSQL &= " AND (Export = 0 Or Export IS NULL)"
            End If
            sSQL &= " ORDER BY CustNo,InvNumber,PayDate,CheqNo"
            Fill_DataSet(ds, "Payment")
        Catch ex As Exception
            MessageBox.Show("Could not read payment data!" & ControlChars.CrLf & ex.Message _
                , "GetPaymentByDate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Sets Export on every Payment row in the PayDate range whatever its current value. The
    ''' PaymentHeader variants further down touch only rows not yet exported. iExport goes through
    ''' CInt and CStr, so the number is written without quotes.
    ''' </summary>
    Public Function UpdateExportFlag(ByVal iFromDate As String, ByVal iToDate As String _
            , ByVal iExport As Short) As Short
        'Purpose : Update Exported Flag (Payment)
        'Return :  Number of Row(s) affect (Success)
        Try
            sSQL = "UPDATE Payment SET Export = " & CStr(CInt(iExport))
            ' last_modified is assigned its own current value, so the column is named in the
            ' update while its stored value stays the same.
            sSQL &= ", last_modified = last_modified"
            sSQL &= " WHERE PayDate Between " & mFunction.CSQ(iFromDate) & " And " & mFunction.CSQ(iToDate)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update Export Flag (Payment)!" & ControlChars.CrLf & ex.Message _
                            , "UpdateExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function


    ''' <summary>
    ''' Marks one header exported and stamps ExportedDate with the server clock. Only a row with
    ''' Export 0 or NULL is touched, so a second call changes nothing. It still returns True,
    ''' because lookup is set without looking at recordAffect; False comes only after an exception.
    ''' </summary>
    Friend Function Export_Document(ByVal xPaymentNo As String) As Boolean
        Try
            sSQL = " UPDATE PaymentHeader SET Export = 1, last_modified = last_modified ,ExportedDate = GETDATE() WHERE PaymentNo = " & mFunction.CSQ(xPaymentNo) & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            lookup = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lookup = False
        End Try
        Return lookup
    End Function


    Friend Function Insert_Header(ByVal record As Payment.HEADER) As Boolean
        Try
            ' String fields go through mFunction.CSQ, the Double totals are concatenated straight
            ' into the text, and Export and IsTemporary go through CInt. The column list and the
            ' VALUES list must stay in the same order, twenty-two entries each.
            sSQL = " INSERT INTO PaymentHeader(PaymentNo,PaymentDate,SalesNo,CustNo,PaymentStatus, TotalCash,TotalCheq,TotalDraff,TotalTransfer,TotalCoupon,TotalDiscNote,TotalOther,TotalDisc, PaymentCode,Note,Flag1,Export,CompanyID,BranchCode,IsTemporary,UniversalDateTime,TimeZone)" _
                  & " VALUES(" & mFunction.CSQ(record.PaymentNo) & ", " & mFunction.CSQ(record.PaymentDate) & ", " & mFunction.CSQ(record.SalesNo) & ", " & mFunction.CSQ(record.CustNo) & ", " & mFunction.CSQ(record.PaymentStatus) & ", " & record.TotalCash & ", " & record.TotalCheq & ", " & record.TotalDraff & ", " & record.TotalTransfer & ", " & record.TotalCoupon & ", " & record.TotalDiscNote & ", " & record.TotalOther & ", " & record.TotalDisc & ", " & mFunction.CSQ(record.PaymentCode) & ", " & mFunction.CSQ(record.Note) & ", " & mFunction.CSQ(record.Flag1) & ", " & CInt(record.Export) & ", " & mFunction.CSQ(record.CompanyID) & ", " & mFunction.CSQ(record.BranchCode) & ", " & CInt(record.IsTemporary) & ", " & mFunction.CSQ(record.UniversalDateTime) & ", " & mFunction.CSQ(record.TimeZone) & ")"
            recordAffect = Execute_NonQuery(False)
            ' Success needs at least one inserted row; zero rows with no exception still returns
            ' False and skips the log.
            If recordAffect > 0 Then
                lookup = True
                ' Logged only after a row was written. The fifth argument is 1 for inserts here
                ' and in Insert_Detail; Update_Header and Update_Outstanding set the sixth and
                ' Delete_Detail sets the seventh.
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
            Else
                lookup = False
            End If
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Insert_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    ''' <summary>
    ''' Updates an existing header keyed by PaymentNo. SalesNo, CustNo, PaymentDate, PaymentCode and
    ''' the export fields keep their stored values. Returns False when no header has that number, so
    ''' it never creates a missing header.
    ''' </summary>
    Friend Function Update_Header(ByVal record As Payment.HEADER) As Boolean
        Try
            sSQL = " UPDATE PaymentHeader SET " _
                  & " PaymentStatus = " & mFunction.CSQ(record.PaymentStatus) _
                  & ", TotalCash = " & record.TotalCash _
                  & ", TotalCheq = " & record.TotalCheq _
                  & ", TotalDraff = " & record.TotalDraff _
                  & ", TotalTransfer = " & record.TotalTransfer _
                  & ", TotalCoupon = " & record.TotalCoupon _
                  & ", TotalDiscNote = " & record.TotalDiscNote _
                  & ", TotalOther = " & record.TotalOther _
                  & ", TotalDisc = " & record.TotalDisc _
                  & ", Note = " & mFunction.CSQ(record.Note) _
                  & " WHERE PaymentNo = " & mFunction.CSQ(record.PaymentNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                lookup = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            Else
                lookup = False
            End If
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Update_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    ''' <summary>
    ''' Adds one tender line and checks for no existing line first. The summing selects below add
    ''' every line of a payment, so a repeated line counts twice in their totals.
    ''' </summary>
    Friend Function Insert_Detail(ByVal record As Payment.DETAIL) As Boolean
        Try

            sSQL = " INSERT INTO PaymentDetail(PaymentNo,InvNo,PaymentType,CheqNo,CheqDate,BankCode,PaymentAmt,PayInBank) " _
                            & " VALUES( " & mFunction.CSQ(record.PaymentNo) & "," _
                            & mFunction.CSQ(record.InvNo) & "," _
                            & mFunction.CSQ(record.PaymentType) & "," _
                            & mFunction.CSQ(record.CheqNo) & "," _
                            & mFunction.CSQ(record.CheqDate) & "," _
                            & mFunction.CSQ(record.BankCode) & "," _
                            & record.PaymentAmt & "," _
                            & mFunction.CSQ(record.PayInBank) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                lookup = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 1, 0, 0, 0)
            Else
                lookup = False
            End If
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Insert_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    ''' <summary>
    ''' Removes every detail line of a payment in one statement. Returns False when there were no
    ''' lines, the same value an error gives, so clearing a payment that has no lines yet also
    ''' yields False.
    ''' </summary>
    Friend Function Delete_Detail(ByVal xPaymentNo As String) As Boolean
        Try
            sSQL = " DELETE FROM PaymentDetail " _
                  & " WHERE PaymentNo = " & mFunction.CSQ(xPaymentNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                lookup = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 0, 1, 0)
            Else
                lookup = False
            End If
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Delete_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    ''' <summary>
    ''' Lists headers whose paymentdate falls in the inclusive range. The left join keeps headers
    ''' without a customer row, with custname NULL. Filter_Security_Branch receives the text and the
    ''' 'h.' alias for whatever it adds. No ORDER BY follows, so row order is not fixed.
    ''' </summary>
    Friend Function Lookup_Document(ByRef dsData As DataSet, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            sSQL = " select h.paymentno,h.paymentdate,h.custno,h.paymentstatus,h.branchcode,h.salesno,c.custname " _
                & " from paymentheader h " _
                & " left join customer c on h.custno=c.custno " _
                & " where h.paymentdate between " & mFunction.CSQ(xFromDate) & " and " & mFunction.CSQ(xToDate) & " "
            Filter_Security_Branch(sSQL, False, "h.")
            Fill_DataSet(dsData, "PaymentHeader")
            lookup = True
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Lookup_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    Friend Function Select_Header(ByRef dsData As DataSet, ByVal xPaymentNo As String) As Boolean
        Try
            ' totalbalance adds only cash, cheque, transfer and discount: 100 cash, 50 cheque, 0
            ' transfer and 5 discount give 155, while TotalDraff, TotalCoupon, TotalDiscNote and
            ' TotalOther stay out. Under SQL addition a NULL in any of the four makes totalbalance
            ' NULL.
            sSQL = " select h.*" & vbNewLine _
                & ", (h.totalcash+h.totalcheq+h.totaltransfer+h.totaldisc) as totalbalance" & vbNewLine _
                & ", c.custname" & vbNewLine _
                & "from paymentheader h" & vbNewLine _
                & "left join customer c on h.custno=c.custno" & vbNewLine _
                & "where h.paymentno = " & mFunction.CSQ(xPaymentNo)
            Fill_DataSet(dsData, "PaymentHeader")
            lookup = True
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Select_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    Friend Function Select_Detail(ByRef dsData As DataSet, ByVal xPaymentNo As String) As Boolean
        Try
            ' One row per invoice and billingno of the payment, with its lines summed into
            ' balance, so lines of 30 and 70 for one invoice give 100. The left join to
            ' outstanding matches both invoice and the header's customer; invdate is NULL when
            ' that customer has no outstanding row for the invoice, and such rows sort apart from
            ' dated ones.
            sSQL = " select d.invno as invnumber,o.invdate,sum(d.paymentamt) as balance" _
                & ", d.billingno " & vbNewLine _
                & "from paymentdetail d " & vbNewLine _
                & "inner join paymentheader h on d.paymentno=h.paymentno " & vbNewLine _
                & "left join outstanding o on d.invno=o.invnumber and h.custno=o.custno " & vbNewLine _
                & "where d.paymentno = " & mFunction.CSQ(xPaymentNo) & " " & vbNewLine _
                & "group by d.paymentno,d.invno,o.invdate, d.billingno " & vbNewLine _
                & "order by o.invdate,d.invno "
            Fill_DataSet(dsData, "PaymentDetail")
            lookup = True
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function
    ''' <summary>
    ''' Writes the paid total and completion flag of one customer's invoice. CustNo and InvNumber
    ''' must both match. PayTotal replaces the stored value rather than adding to it, so the caller
    ''' passes the new running total. Returns False when no outstanding row matches.
    ''' </summary>
    Friend Function Update_Outstanding(ByVal rOutstanding As Outstanding.OutstandingType) As Boolean
        Try
            sSQL = " update outstanding set " _
                & " paytotal = " & rOutstanding.PayTotal _
                & ", completely = " & CInt(rOutstanding.Completely) _
                & " where custno = " & mFunction.CSQ(rOutstanding.CustNo) _
                & " and invnumber = " & mFunction.CSQ(rOutstanding.InvNumber)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                lookup = True
                LANRERO.Save_Log(LANRERO.CurrentTask, "", sSQL, 0, 0, 1, 0, 0)
            Else
                lookup = False
            End If
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Update_Outstanding", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    ''' <summary>
    ''' Export header list for status 'P' payments, joined to Sales for VanNo, so a header whose
    ''' SalesNo has no Sales row is left out. With iModifiedOnly the dates are ignored and only
    ''' unexported headers come back; without it every header in the date range returns whatever its
    ''' Export value. The branch filter is added before ORDER BY.
    ''' </summary>
    Friend Function Select_Header_Export_Express(ByRef dsData As DataSet, ByVal iModifiedOnly As Boolean, ByVal xFromDate As String, ByVal xToDate As String) As DataSet
        Try
            sSQL = " SELECT P.PaymentNo,P.PaymentDate,P.SalesNo,P.CustNo,P.TotalCash,P.TotalCheq,P.TotalDraff,P.TotalTransfer,P.TotalCoupon,P.TotalDiscNote,P.TotalOther,P.TotalDisc " _
                 & ",P.PaymentStatus,P.PaymentCode" _
                 & " ,S.VanNo" _
                 & " FROM PaymentHeader P" _
                 & " INNER JOIN Sales S ON P.SalesNo = S.SalesNo" _
                 & " WHERE P.PaymentStatus = 'P'"
            If iModifiedOnly = True Then
                sSQL += " AND (P.Export = 0 Or P.Export IS NULL)"
            Else
                sSQL += " AND (P.PaymentDate BETWEEN " & mFunction.CSQ(xFromDate) & " AND " & mFunction.CSQ(xToDate) & ")"
            End If
            Filter_Security_Branch(sSQL, False, "P.")
            sSQL += " ORDER BY P.PaymentNo"
            Fill_DataSet(dsData, "PaymentHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Export_Express", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same as the overload with dates, but without iModifiedOnly it returns every status 'P'
    ''' header of any date and export state.
    ''' </summary>
    Friend Function Select_Header_Export_Express(ByRef dsData As DataSet, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            sSQL = " SELECT P.PaymentNo,P.PaymentDate,P.SalesNo,P.CustNo,P.TotalCash,P.TotalCheq,P.TotalDraff,P.TotalTransfer,P.TotalCoupon,P.TotalDiscNote,P.TotalOther,P.TotalDisc " _
                 & ",P.PaymentStatus,P.PaymentCode" _
                 & " ,S.VanNo" _
                 & " FROM PaymentHeader P" _
                 & " INNER JOIN Sales S ON P.SalesNo = S.SalesNo" _
                 & " WHERE P.PaymentStatus = 'P'"
            If iModifiedOnly = True Then
                sSQL += " AND (P.Export = 0 Or P.Export IS NULL)"
            End If
            Filter_Security_Branch(sSQL, False, "P.")
            sSQL += " ORDER BY P.PaymentNo"
            Fill_DataSet(dsData, "PaymentHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Export_Express", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Detail_Invoice_Export_Express(ByRef dsData As DataSet, ByVal xPaymentNo As String) As DataSet
        Try
            ' Two grouped parts joined by UNION. Positive lines other than 'CN' are summed per
            ' invoice and relabelled 'CA'; positive 'CN' lines are summed per invoice under their
            ' own type. An invoice with CA 100, CQ 50 and CN 20 gives (INV,'CA',150) and
            ' (INV,'CN',20). Lines of zero or less are dropped, and the ORDER BY sorts the
            ' combined result.
            sSQL = " SELECT PaymentNo,InvNo,'CA' AS PaymentType,SUM(PaymentAmt) AS PaymentAmt" & _
                    " FROM PaymentDetail WHERE PaymentNo = " & mFunction.CSQ(xPaymentNo) & _
                    " AND PaymentType <> 'CN' AND PaymentAmt > 0" & _
                    " GROUP BY PaymentNo,InvNo" & _
                    " UNION " & _
                    " SELECT PaymentNo,InvNo,PaymentType,SUM(PaymentAmt) AS PaymentAmt" & _
                    " FROM PaymentDetail WHERE PaymentNo = " & mFunction.CSQ(xPaymentNo) & _
                    " AND PaymentType = 'CN' AND PaymentAmt > 0" & _
                    " GROUP BY PaymentNo,InvNo,PaymentType" & _
                    " ORDER BY PaymentNo,InvNo"
            Fill_DataSet(dsData, "PaymentDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_Invoice_Export_Express", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Detail_Cheque_Export_Express(ByRef dsData As DataSet, ByVal xPaymentNo As String) As DataSet
        Try
            ' Returns the raw, ungrouped 'CQ', 'CR' and 'TR' lines of one payment, one row per
            ' line, in no fixed order since no ORDER BY is given.
            sSQL = " SELECT PaymentNo,InvNo,PaymentType,CheqNo,CheqDate,BankCode,PaymentAmt,PayInBank FROM PaymentDetail" & _
                    " WHERE PaymentNo = " & mFunction.CSQ(xPaymentNo) & _
                    " AND PaymentType IN ('CQ','CR','TR')"

            Fill_DataSet(dsData, "PaymentDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_Cheque_Export_Express", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Detail_Inv(ByRef dsData As DataSet, ByVal iPaymentNo As String) As DataSet
        Try
            ' Sums PaymentAmt per invoice of one payment. The PaymentNo test sits in HAVING, and
            ' because PaymentNo is a grouping column it keeps the same rows a WHERE would.
            sSQL = " SELECT PaymentNo,InvNo,SUM(PaymentAmt) AS PaymentAmt FROM PaymentDetail" & _
                    " GROUP BY PaymentNo,InvNo" & _
                    " HAVING PaymentNo = " & mFunction.CSQ(iPaymentNo) & _
                    " ORDER BY PaymentNo,InvNo"
            Fill_DataSet(dsData, "PaymentDetailInv")
        Catch ex As Exception
            MessageBox.Show("Could not read PaymentDetailInv data!" & ControlChars.CrLf & ex.Message _
                , "Select_Detail_Inv", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Detail_Pay(ByRef dsData As DataSet, ByVal iPaymentNo As String) As DataSet
        Try
            ' Sums per distinct tender of one payment. Two cash lines of 40 and 60 with identical
            ' empty cheque fields collapse into one 'CA' row of 100, while two cheques with
            ' different numbers stay separate rows.
            sSQL = " SELECT PaymentNo,PaymentType,CheqNo,BankCode,CheqDate,PayInBank,SUM(PaymentAmt) AS PaymentAmt FROM PaymentDetail" & _
                    " GROUP BY PaymentNo,PaymentType,CheqNo,BankCode,CheqDate,PayInBank" & _
                    " HAVING PaymentNo = " & mFunction.CSQ(iPaymentNo) & _
                    " ORDER BY PaymentNo,PaymentType"
            Fill_DataSet(dsData, "PaymentDetailPay")
        Catch ex As Exception
            MessageBox.Show("Could not read PaymentDetailPay data!" & ControlChars.CrLf & ex.Message _
                , "Select_Detail_Pay", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Get_InvNo(ByVal iPaymentNo As String) As String
        Get_InvNo = ""
        Try
            ' Skips 'CN' lines. The query can yield several distinct invoice numbers, but the
            ' scalar helper returns a single string. Errors give an empty string with no message.
            sSQL = " SELECT DISTINCT InvNo FROM PaymentDetail" _
                    & " WHERE PaymentNo = " & mFunction.CSQ(iPaymentNo) _
                    & " AND PaymentType <> 'CN'"
            Get_InvNo = Execute_Scalar_String()
        Catch ex As Exception
            Get_InvNo = ""
        End Try
        Return Get_InvNo
    End Function

    ' Update Export Flag = TRUE/FALSE
    Friend Function Update_ExportFlag(ByVal iExport As Short) As Boolean
        Try
            ' No PaymentNo or date condition: every PaymentHeader row still at Export 0 or NULL is
            ' flagged, of any status, including headers created after the caller's export read.
            ' Returns True whenever no exception occurs, even if no row changed.
            sSQL = " UPDATE PaymentHeader SET" _
                & " Export = " & CInt(iExport) _
                & ", last_modified = last_modified" _
                & " WHERE (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            lookup = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & ControlChars.CrLf & ex.Message _
            , "Update_ExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lookup = False
        End Try
        Return lookup
    End Function

    Friend Function Update_ExportFlag(ByVal iPaymentNo As String, ByVal iExport As Short) As Boolean
        Try
            ' Flags one header only while it is unexported. A header already at 1 cannot be set
            ' back to 0 here; the call then changes nothing and still returns True.
            sSQL = " UPDATE PaymentHeader SET" _
                & " Export = " & CInt(iExport) _
                & ", last_modified = last_modified" _
                & " WHERE PaymentNo = " & mFunction.CSQ(iPaymentNo) _
                & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            lookup = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & ControlChars.CrLf & ex.Message _
            , "Update_ExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lookup = False
        End Try
        Return lookup
    End Function

    Friend Function Update_ExportFlag_by_string(ByVal iStringPaymentNo As String, ByVal iExport As Short) As Boolean
        Try
            ' iStringPaymentNo goes between the parentheses as is, so it must be a ready list of
            ' quoted, comma-separated numbers such as 'A1','A2'. An empty string leaves IN (),
            ' which fails and returns False after the message.
            sSQL = " UPDATE PaymentHeader SET" _
                & " Export = " & CInt(iExport) _
                & ", last_modified = last_modified" _
                & " WHERE PaymentNo IN (" & iStringPaymentNo & ")" _
                & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            lookup = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & ControlChars.CrLf & ex.Message _
            , "Update_ExportFlag_by_string", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lookup = False
        End Try
        Return lookup
    End Function

    Friend Function Update_ExportFlag_ByDate(ByVal iPaymentDate As String, ByVal iExport As Short) As Boolean
        Try
            ' Matches PaymentDate by equality, so only unexported headers dated exactly
            ' iPaymentDate change.
            sSQL = " UPDATE PaymentHeader SET" _
                & " Export = " & CInt(iExport) _
                & ", last_modified = last_modified" _
                & " WHERE PaymentDate = " & mFunction.CSQ(iPaymentDate) _
                & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            lookup = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & ControlChars.CrLf & ex.Message _
            , "Update_ExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lookup = False
        End Try
        Return lookup
    End Function

    Friend Function Update_ExportFlag_TransferMoney(ByVal iDocNo As String, ByVal iExport As Short) As Boolean
        Try
            ' Flags one transfer document not yet exported and stamps ExportedDate with the server
            ' time. Unlike the list variant below, it leaves last_modified out of the statement.
            sSQL = " UPDATE TransMoneyHeader SET" _
                & " Export = " & CInt(iExport) _
                & " ,ExportedDate = GETDATE()" _
                & " WHERE DocNo = " & mFunction.CSQ(iDocNo) _
                & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            lookup = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & ControlChars.CrLf & ex.Message _
            , "Update_ExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lookup = False
        End Try
        Return lookup
    End Function

    Friend Function Update_ExportFlag_TransferMoney_string(ByVal iStringTransferNo As String, ByVal iExport As Short) As Boolean
        Try
            ' Same list rule as Update_ExportFlag_by_string: iStringTransferNo must already be a
            ' quoted, comma-separated list of DocNo values. This variant sets no ExportedDate.
            sSQL = " UPDATE TransMoneyHeader SET" _
                & " Export = " & CInt(iExport) _
                & ", last_modified = last_modified" _
                & " WHERE DocNo IN (" & iStringTransferNo & ")" _
                & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery(False)
            lookup = True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & ControlChars.CrLf & ex.Message _
            , "Update_ExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lookup = False
        End Try
        Return lookup
    End Function

    Friend Function Get_InvoiceNo(ByVal iPaymentNo As String) As String
        'For VAN SOLD ...Auto Sold out
        Get_InvoiceNo = ""
        Try
            ' Same query as Get_InvNo, but the stored PaymentNo is right-trimmed and the argument
            ' trimmed, so trailing spaces do not block a match.
            sSQL = " SELECT DISTINCT InvNo FROM PaymentDetail" _
                    & " WHERE RTRIM(PaymentNo) = " & mFunction.CSQ(iPaymentNo.Trim()) _
                    & " AND PaymentType <> 'CN'"
            Get_InvoiceNo = Execute_Scalar_String()
        Catch ex As Exception
            ' On error this returns the payment number itself rather than an empty string; a
            ' Nothing argument throws at Trim inside the Try and comes back as Nothing.
            Get_InvoiceNo = iPaymentNo
        End Try
        Return Get_InvoiceNo
    End Function

    Friend Function Get_InvoiceAmount(ByVal xInvNo As String) As Double
        'For VAN SOLD ...Auto Sold out
        Dim xAmount As String = ""
        Try
            ' Reads NetTotal of the Transac_Header row of TransacType '3' whose DocNo is the
            ' trimmed invoice number. The value passes through CStr and CDbl, and 0 comes back on
            ' error.
            sSQL = " SELECT NetTotal FROM Transac_Header" _
                    & " WHERE DocNo = " & mFunction.CSQ(xInvNo.Trim()) _
                    & " AND TransacType = '3'"
            xAmount = CStr(Execute_Scalar_Double())
        Catch ex As Exception
            xAmount = CStr(0)
        End Try
        Return CDbl(xAmount)
    End Function

    Friend Function Get_TotalInvoice(ByVal iPaymentNo As String) As Double
        'For VAN SOLD ...Auto Sold out
        Get_TotalInvoice = 0
        Try
            ' Adds every line of the payment, 'CN' lines and negative amounts included. Lines of
            ' 100 and -30 give 70 here, while Select_Detail_Invoice_Export_Express drops the -30.
            ' Errors give 0.
            sSQL = " SELECT SUM(PaymentAmt) FROM PaymentDetail" _
                                & " WHERE PaymentNo = " & mFunction.CSQ(iPaymentNo)
            Get_TotalInvoice = Execute_Scalar_Double()
        Catch ex As Exception
            Get_TotalInvoice = 0
        End Try
        Return Get_TotalInvoice
    End Function

    Friend Function Get_Invoice_DocCode(ByVal iInvNo As String) As String
        Get_Invoice_DocCode = ""
        Try
            ' Trims both the stored DocNo and the argument; DISTINCT collapses repeats of the same
            ' DocCode. Errors give an empty string.
            sSQL = " SELECT DISTINCT DocCode FROM ARHeader" _
                    & " WHERE RTRIM(DocNo) = " & mFunction.CSQ(iInvNo.Trim())
            Get_Invoice_DocCode = Execute_Scalar_String()
        Catch ex As Exception
            Get_Invoice_DocCode = ""
        End Try
        Return Get_Invoice_DocCode
    End Function

    Friend Function Get_PaymentStatus(ByVal xPaymentNo As String) As String
        Get_PaymentStatus = ""
        Try
            ' Reads one header's status for the trimmed number. Errors give an empty string with
            ' no message.
            sSQL = " SELECT PaymentStatus FROM PaymentHeader" _
                    & " WHERE PaymentNo = " & mFunction.CSQ(xPaymentNo.Trim())
            Get_PaymentStatus = Execute_Scalar_String()
        Catch ex As Exception
            Get_PaymentStatus = ""
        End Try
        Return Get_PaymentStatus
    End Function

    Friend Function Update_PaymentStatus(ByVal xPaymentNo As String, ByVal xPaymentStatus As String) As Boolean
        ' Starts False so it stays False when no header matches. Failures are not shown to the
        ' user, unlike most methods here.
        lookup = False
        Try
            sSQL = " UPDATE PaymentHeader " _
                    & " SET PaymentStatus = " & mFunction.CSQ(xPaymentStatus.Trim()) _
                    & " WHERE PaymentNo = " & mFunction.CSQ(xPaymentNo.Trim())
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then lookup = True
        Catch ex As Exception
            lookup = False
        End Try
        Return lookup
    End Function
    Friend Function Select_Header_Export(ByRef dsData As DataSet, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            ' Export rows per cheque, bank, invoice and type for 'CA' and 'CQ' lines of status 'P'
            ' headers, summing amounts within each group. TransferNo and TransferDate come from
            ' correlated subqueries, which give NULL when no transfer detail lists the invoice. A
            ' scalar subquery must return at most one transfer header per invoice, or the
            ' statement raises an error.
            sSQL = " SELECT D.CheqNo,D.CheqDate,D.BankCode,D.InvNo,D.PaymentType,SUM(D.PaymentAmt) AS PaymentAmt " _
                 & ",H.SalesNo,H.CustNo,H.PaymentNo,H.PaymentDate " _
                 & ",S.PaymentCode " _
                 & ",(SELECT DocNo FROM TransMoneyHeader WHERE DocNo IN (SELECT DISTINCT DocNo FROM TransMoneyDetail WHERE InvNo = D.InvNo)) AS TransferNo " _
                 & ",(SELECT DocDate FROM TransMoneyHeader WHERE DocNo IN (SELECT DISTINCT DocNo FROM TransMoneyDetail WHERE InvNo = D.InvNo)) AS TransferDate" _
                 & " FROM PaymentDetail D" _
                 & " INNER JOIN PaymentHeader H ON D.PaymentNo = H.PaymentNo AND D.PaymentType IN ('CA','CQ') AND H.PaymentStatus = 'P'"
            ' Appended to the PaymentHeader join condition, which for an inner join filters like a
            ' WHERE. It must be added before the Sales join and GROUP BY text.
            If iModifiedOnly = True Then
                sSQL += " AND (H.Export = 0 Or H.Export IS NULL)"
            End If
            sSQL += " INNER JOIN Sales S ON H.SalesNo = S.SalesNo"
            sSQL += " GROUP BY D.CheqNo,D.CheqDate,D.BankCode,D.InvNo,D.PaymentType,H.SalesNo,H.CustNo,H.PaymentNo,H.PaymentDate " _
          & ",S.PaymentCode" _
          & " ORDER BY H.SalesNo,H.CustNo,D.CheqNo,D.CheqDate,D.BankCode,D.InvNo,D.PaymentType"
            Fill_DataSet(dsData, "PaymentHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Detail_Export(ByRef dsData As DataSet _
                                        , ByVal iInvNo As String _
                                        , ByVal iModifiedOnly As Boolean) As DataSet
        Try
            ' Totals one invoice over status 'P' headers, one row per sales, customer and
            ' header-total combination. If the invoice was paid on two headers, the result has two
            ' rows. The invoice test is in HAVING on a grouping column.
            sSQL = " SELECT D.InvNo,SUM(D.PaymentAmt) AS InvoiceAmount " _
                     & ",H.SalesNo,H.CustNo,H.TotalCash,H.TotalCheq,H.TotalDisc" _
                  & " FROM PaymentDetail D" _
                  & " INNER JOIN PaymentHeader H ON D.PaymentNo = H.PaymentNo" _
                  & " AND H.PaymentStatus = 'P'"
            If iModifiedOnly = True Then
                sSQL += " AND (H.Export = 0 Or H.Export IS NULL)"
            End If
            sSQL += " GROUP BY D.InvNo,H.SalesNo,H.CustNo,H.TotalCash,H.TotalCheq,H.TotalDisc" _
                 & " HAVING D.InvNo = " & mFunction.CSQ(iInvNo) _
                 & " ORDER BY H.SalesNo,H.CustNo,D.InvNo"
            Fill_DataSet(dsData, "PaymentDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    'Version ยังไม่ได้แยกตามบิล
    'Select_Header_ByTransferMoney_Export จะดึงข้อมูลทั้งหมดของใบโอนเงิน ตาม Parameter ที่ส่งเข้ามา
    '20-04-2014 If not has Temp Table
    Friend Function Select_Header_ByTransferMoney_Export_OLD(ByRef dsData As DataSet _
                                                        , ByVal iModifiedOnly As Boolean) As DataSet
        Try

            ' Each 'CA' or 'CQ' line of a status 'P' header is paired with every transfer detail
            ' row naming the same invoice and with its transfer header. Unlike
            ' Select_Header_ByTransferMoney_Export, there is no DocStatus test, InvNo and
            ' PaymentNo stay in the grouping, and NetAmt and TransferAmt are grouped per line
            ' rather than summed.
            sSQL = " SELECT D.CheqNo,D.CheqDate,D.BankCode,D.InvNo,D.PaymentType,SUM(D.PaymentAmt) AS PaymentAmt " _
            & ",H.SalesNo,H.CustNo,H.PaymentNo,H.PaymentDate " _
            & ",S.PaymentCode " _
            & ",TH.DocNo AS TransferNo " _
            & ",TH.DocDate AS TransferDate " _
            & ",TD.NetAmt,TD.TransferAmt" _
            & " FROM PaymentDetail D" _
            & " INNER JOIN PaymentHeader H ON D.PaymentNo = H.PaymentNo" _
            & " AND D.PaymentType IN ('CA','CQ')" _
            & " AND H.PaymentStatus = 'P'"
            If iModifiedOnly = True Then
                sSQL += " AND (H.Export = 0 Or H.Export IS NULL)"
            End If
            ' The plain JOIN is an inner join, so payment lines whose invoice is on no transfer
            ' are dropped. With iModifiedOnly, both the header and the transfer document must be
            ' unexported.
            sSQL += " JOIN TransMoneyDetail TD ON D.InvNo = TD.InvNo" _
                 & " INNER JOIN TransMoneyHeader TH ON TD.DocNo = TH.DocNo"
            If iModifiedOnly = True Then
                sSQL += " AND (TH.Export = 0 Or TH.Export IS NULL)"
            End If
            sSQL += " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" _
                 & " GROUP BY D.CheqNo,D.CheqDate,D.BankCode,D.InvNo,D.PaymentType,H.SalesNo,H.CustNo,H.PaymentNo,H.PaymentDate " _
                 & ",S.PaymentCode " _
                 & ",TH.DocNo,TH.DocDate " _
                 & ",TD.NetAmt,TD.TransferAmt" _
                 & " ORDER BY TH.DocDate,H.SalesNo,H.CustNo,D.CheqNo,D.CheqDate,D.BankCode,D.InvNo,D.PaymentType"
            Fill_DataSet(dsData, "PaymentHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_ByTransferMoney_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    Friend Function Select_Detail_ByTransferMoney_Export_OLD(ByRef dsData As DataSet _
                                        , ByVal iInvNo As String _
                                        , ByVal iModifiedOnly As Boolean) As DataSet
        Try
            ' Per-invoice detail for one invoice, one row per header totals and transfer line.
            ' Every transfer line naming the invoice is joined with no DocStatus test, and the
            ' invoice is filtered in HAVING.
            sSQL = " SELECT D.InvNo,SUM(D.PaymentAmt) AS InvoiceAmount " _
                          & ",H.SalesNo,H.CustNo,H.TotalCash,H.TotalCheq,H.TotalDisc " _
                          & ",TD.NetAmt,TD.TransferAmt " _
                          & ",TH.DocNo,TH.DocDate" _
                          & " FROM PaymentDetail D" _
                          & " INNER JOIN PaymentHeader H ON D.PaymentNo = H.PaymentNo" _
                          & " AND H.PaymentStatus = 'P'"
            If iModifiedOnly = True Then
                sSQL += " AND (H.Export = 0 Or H.Export IS NULL)"
            End If
            sSQL += " INNER JOIN TransMoneyDetail TD ON D.InvNo = TD.InvNo" _
                          & " INNER JOIN TransMoneyHeader TH ON TD.DocNo = TH.DocNo"
            If iModifiedOnly = True Then
                sSQL += " AND (TH.Export = 0 Or TH.Export IS NULL)"
            End If
            sSQL += " GROUP BY D.InvNo,H.SalesNo,H.CustNo,H.TotalCash,H.TotalCheq,H.TotalDisc " _
                 & ",TD.NetAmt,TD.TransferAmt " _
                 & ",TH.DocNo,TH.DocDate" _
                 & " HAVING D.InvNo = " & mFunction.CSQ(iInvNo) _
                 & " ORDER BY TH.DocDate,H.SalesNo,H.CustNo,D.InvNo"
            Fill_DataSet(dsData, "PaymentDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    'Version ยังไม่ได้แยกตามบิล
    'Select_Header_ByTransferMoney_Export จะดึงข้อมูลทั้งหมดของใบโอนเงิน ตาม Parameter ที่ส่งเข้ามา
    '2011-04-25 Update Query for sum function of CA and CQ for linking in Transfer money
    Friend Function Select_Header_ByTransferMoney_Export(ByRef dsData As DataSet _
                                                        , ByVal iModifiedOnly As Boolean) As Boolean
        Try

            ' Groups per tender and transfer document without PaymentNo or InvNo, so lines of
            ' several payments that share salesman, customer, date, cheque, bank, type and
            ' transfer add together. Each detail line is paired with each transfer line of its
            ' invoice, and both SUMs run over those pairs. Two 'CA' lines of 40 and 60 with one
            ' transfer line of NetAmt 100 give PaymentAmt 100 but NetAmt 200.
            sSQL = " SELECT D.CheqNo,D.CheqDate,D.BankCode,D.PaymentType,SUM(D.PaymentAmt) AS PaymentAmt " _
            & ",H.SalesNo,H.CustNo,H.PaymentDate " _
            & ",S.PaymentCode " _
            & ",TH.DocNo AS TransferNo " _
            & ",TH.DocDate AS TransferDate " _
            & ",TH.NetTotal,TH.TransferTotal " _
            & ",SUM(TD.NetAmt) AS NetAmt,SUM(TD.TransferAmt) AS TransferAmt" _
            & " FROM PaymentDetail D" _
            & " INNER JOIN PaymentHeader H ON D.PaymentNo = H.PaymentNo" _
            & " AND D.PaymentType IN ('CA','CQ')" _
            & " AND H.PaymentStatus = 'P'"
            If iModifiedOnly = True Then
                sSQL += " AND (H.Export = 0 Or H.Export IS NULL)"
            End If
            sSQL += " JOIN TransMoneyDetail TD ON D.InvNo = TD.InvNo" _
                 & " INNER JOIN TransMoneyHeader TH ON TD.DocNo = TH.DocNo AND TH.DocStatus = 'N'"
            If iModifiedOnly = True Then
                sSQL += " AND (TH.Export = 0 Or TH.Export IS NULL)"
            End If
            sSQL += " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" _
                 & " GROUP BY D.CheqNo,D.CheqDate,D.BankCode,D.PaymentType,H.SalesNo,H.CustNo,H.PaymentDate " _
                 & ",S.PaymentCode " _
                 & ",TH.DocNo,TH.DocDate,TH.NetTotal,TH.TransferTotal" _
                 & " ORDER BY TH.DocDate,H.SalesNo,H.CustNo,D.CheqNo,D.CheqDate,D.BankCode,D.PaymentType"
            Fill_DataSet(dsData, "PaymentHeader")
            lookup = True
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Select_Header_ByTransferMoney_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    Friend Function Select_Header_ByTransferMoney_Export(ByRef dsData As DataSet _
                                                        , ByVal iDocNo As String _
                                                        , ByVal iModifiedOnly As Boolean) As Boolean
        Try

            sSQL = " SELECT D.CheqNo,D.CheqDate,D.BankCode,D.PaymentType,SUM(D.PaymentAmt) AS PaymentAmt " _
            & ",H.SalesNo,H.CustNo,H.PaymentDate " _
            & ",S.PaymentCode " _
            & ",TH.DocNo AS TransferNo " _
            & ",TH.DocDate AS TransferDate " _
            & ",TH.NetTotal,TH.TransferTotal " _
            & ",SUM(TD.NetAmt) AS NetAmt,SUM(TD.TransferAmt) AS TransferAmt" _
            & " FROM PaymentDetail D" _
            & " INNER JOIN PaymentHeader H ON D.PaymentNo = H.PaymentNo" _
            & " AND D.PaymentType IN ('CA','CQ')" _
            & " AND H.PaymentStatus = 'P'"
            sSQL += " JOIN TransMoneyDetail TD ON D.InvNo = TD.InvNo" _
                 & " INNER JOIN TransMoneyHeader TH ON TD.DocNo = TH.DocNo AND TH.DocNo = " & CSQ(iDocNo) & " AND TH.DocStatus = 'N'"
            If iModifiedOnly = True Then
                sSQL += " AND (TH.Export = 0 Or TH.Export IS NULL)"
            End If
            sSQL += " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" _
                 & " GROUP BY D.CheqNo,D.CheqDate,D.BankCode,D.PaymentType,H.SalesNo,H.CustNo,H.PaymentDate " _
                 & ",S.PaymentCode " _
                 & ",TH.DocNo,TH.DocDate,TH.NetTotal,TH.TransferTotal" _
                 & " ORDER BY TH.DocDate,TH.DocNo,H.SalesNo,H.CustNo,D.CheqNo,D.CheqDate,D.BankCode,D.PaymentType"

            Fill_DataSet(dsData, "PaymentHeader")
            lookup = True
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Select_Header_ByTransferMoney_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    Friend Function Select_Detail_ByTransferMoney_Export_OLD(ByRef dsData As DataSet _
                                        , ByVal xSalesNo As String _
                                        , ByVal xCustNo As String _
                                        , ByVal xTransferNo As String _
                                        , ByVal xTransferDate As String _
                                        , ByVal xPaymentDate As String _
                                        , ByVal xPaymentType As String _
                                        , ByVal iModifiedOnly As Boolean) As Boolean
        Try
            ' Its six key arguments match grouping columns of a
            ' Select_Header_ByTransferMoney_Export row, so one such row can be expanded into its
            ' payments per invoice. All six tests sit in HAVING on grouping columns, and
            ' D.PaymentType is grouped but not selected.
            sSQL = " SELECT D.InvNo,SUM(D.PaymentAmt) AS InvoiceAmount " _
                          & ",H.PaymentNo,H.SalesNo,H.CustNo,H.TotalCash,H.TotalCheq,H.TotalDisc " _
                          & ",TD.NetAmt,TD.TransferAmt " _
                          & ",TH.DocNo,TH.DocDate" _
                          & " FROM PaymentDetail D" _
                          & " INNER JOIN PaymentHeader H ON D.PaymentNo = H.PaymentNo" _
                          & " AND H.PaymentStatus = 'P'"

            If iModifiedOnly = True Then
                sSQL += " AND (H.Export = 0 Or H.Export IS NULL)"
            End If
            sSQL += " INNER JOIN TransMoneyDetail TD ON D.InvNo = TD.InvNo" _
                          & " INNER JOIN TransMoneyHeader TH ON TD.DocNo = TH.DocNo AND TH.DocStatus ='N'"
            If iModifiedOnly = True Then
                sSQL += " AND (TH.Export = 0 Or TH.Export IS NULL)"
            End If
            sSQL += " GROUP BY D.InvNo,H.PaymentNo,H.PaymentDate,H.SalesNo,H.CustNo,H.TotalCash,H.TotalCheq,H.TotalDisc,D.PaymentType " _
                 & ",TD.NetAmt,TD.TransferAmt " _
                 & ",TH.DocNo,TH.DocDate" _
                 & " HAVING H.SalesNo = " & mFunction.CSQ(xSalesNo) _
                 & " AND H.CustNo = " & mFunction.CSQ(xCustNo) _
                 & " AND H.PaymentDate = " & mFunction.CSQ(xPaymentDate) _
                 & " AND TH.DocNo = " & mFunction.CSQ(xTransferNo) _
                 & " AND TH.DocDate = " & mFunction.CSQ(xTransferDate) _
                 & " AND D.PaymentType = " & mFunction.CSQ(xPaymentType) _
                 & " ORDER BY TH.DocDate,H.SalesNo,H.CustNo,H.PaymentNo,D.InvNo"
            Fill_DataSet(dsData, "PaymentDetail")
            lookup = True
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Select_Detail_ByTransferMoney_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup

    End Function
    '2010-07-22  Calculate Transfer Money by type Return of Sales and Supervisor
    '2011-04-26  Update Query for sum function of CA and CQ for linking in Transfer money
    Friend Function Select_Detail_ByTransferMoney_Export(ByRef dsData As DataSet _
                                      , ByVal xSalesNo As String _
                                      , ByVal xCustNo As String _
                                      , ByVal xTransferNo As String _
                                      , ByVal xTransferDate As String _
                                      , ByVal xPaymentDate As String _
                                      , ByVal xPaymentType As String _
                                      , ByVal xReturn As Boolean _
                                      , ByVal iModifiedOnly As Boolean _
                                      ) As Boolean
        Try
            ' Expands one row of Select_Header_ByTransferMoney_Export into rows per cheque number,
            ' invoice and payment. Its SalesNo, CustNo, TransferNo, TransferDate, PaymentDate and
            ' PaymentType must be passed back. Only the transfer document's Export is tested here,
            ' not the header's.
            sSQL = " SELECT D.CheqNo,D.InvNo,SUM(D.PaymentAmt) AS InvoiceAmount " _
                          & ",H.PaymentNo,H.SalesNo,H.CustNo,H.TotalCash,H.TotalCheq,H.TotalDisc " _
                          & ",TD.NetAmt,TD.TransferAmt " _
                          & ",TH.DocNo,TH.DocDate" _
                          & " FROM PaymentDetail D" _
                          & " INNER JOIN PaymentHeader H ON D.PaymentNo = H.PaymentNo" _
                          & " AND H.PaymentStatus = 'P'"
            sSQL += " INNER JOIN TransMoneyDetail TD ON D.InvNo = TD.InvNo" _
                          & " INNER JOIN TransMoneyHeader TH ON TD.DocNo = TH.DocNo AND TH.DocStatus ='N'"
            If iModifiedOnly = True Then
                sSQL += " AND (TH.Export = 0 Or TH.Export IS NULL)"
            End If
            sSQL += " GROUP BY D.CheqNo,D.InvNo,H.PaymentNo,H.PaymentDate,H.SalesNo,H.CustNo,H.TotalCash,H.TotalCheq,H.TotalDisc,D.PaymentType " _
                 & ",TD.NetAmt,TD.TransferAmt " _
                 & ",TH.DocNo,TH.DocDate" _
                 & " HAVING H.SalesNo = " & mFunction.CSQ(xSalesNo) _
                 & " AND H.CustNo = " & mFunction.CSQ(xCustNo) _
                 & " AND H.PaymentDate = " & mFunction.CSQ(xPaymentDate) _
                 & " AND TH.DocNo = " & mFunction.CSQ(xTransferNo) _
                 & " AND TH.DocDate = " & mFunction.CSQ(xTransferDate) _
                 & " AND D.PaymentType = " & mFunction.CSQ(xPaymentType)
            ' The sign of a group's summed amount separates the two cases. With xReturn, a group
            ' summing to -30 is kept and one summing to 50 is dropped; without it the reverse
            ' happens. A group summing to exactly 0 is dropped either way.
            If xReturn = True Then
                sSQL += " AND SUM(D.PaymentAmt) < 0"
            Else
                sSQL += " AND SUM(D.PaymentAmt) > 0"
            End If
            sSQL += " ORDER BY TH.DocDate,H.SalesNo,H.CustNo,H.PaymentNo,D.InvNo"
            Fill_DataSet(dsData, "PaymentDetail")
            lookup = True
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Select_Detail_ByTransferMoney_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup

    End Function

    Friend Function Select_TransferMoney(ByRef dsData As DataSet) As Boolean
        Try
            ' Lists open ('N') transfer documents not yet exported, earliest DocDate first, under
            ' the same DocStatus and Export conditions the transfer export joins apply.
            sSQL = " SELECT DocNo,DocDate,DocTime,TransferNo,TransferDate,NetTotal,TransferTotal,DocStatus,Export" _
                & " FROM TransMoneyHeader" _
                & " WHERE DocStatus = 'N' AND (Export = 0 OR Export IS NULL)" _
                & " ORDER BY DocDate,DocNo"
            Fill_DataSet(dsData, "TransferMoneyHeader")
            lookup = True
        Catch ex As Exception
            lookup = False
            MessageBox.Show(ex.Message, "Select_TransferMoney", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    Friend Function Get_CountPaymentType_Export(ByVal xPaymentNo As String) As Short
        Get_CountPaymentType_Export = 0
        Try
            ' Counts the 'CA' and 'CQ' lines of a payment, the only types the transfer export
            ' joins consider. 0 means there are none, and errors also give 0.
            sSQL = " SELECT COUNT(PaymentType) FROM PaymentDetail" _
                    & " WHERE PaymentType IN ('CA','CQ')" _
                    & " AND PaymentNo = " & mFunction.CSQ(xPaymentNo)
            Get_CountPaymentType_Export = Execute_Scalar_Integer(False)
        Catch ex As Exception
            Get_CountPaymentType_Export = 0
        End Try
        Return Get_CountPaymentType_Export
    End Function

    ''' <summary>
    ''' เช็ดว่ามี เอกสารนี้ ในตาราง PaymentHeader หรือไม่
    ''' </summary>
    ''' <param name="xPaymentNo">เอกสารใบชำระเงิน</param>
    ''' <param name="xIsTemporary">TRUE : ดึงข้อมูลจากตาราง Temp | FALSE : ดึงข้อมูลจากตาราง History</param>
    ''' <remarks>
    ''' Note xIsTemporary = TRUE 
    ''' ถ้าเจอเอกสาร = แสดงว่า เป็นเอกสารที่ส่งมาจากเคริ่อง Handy (เอกสาร Temporary "เลขที่ 18 หลัก")
    ''' ถ้าไม่เจอเอกสาร = แสดงว่า เป็นเอกสารที่ ส่งมาจากหน้าจอคีย์ของ Backoffice  (เอกสาร * "เลขที่ 6 หลัก")
    ''' </remarks>
    Friend Function Exist_Document(ByVal xPaymentNo As String, ByVal xIsTemporary As Boolean) As Boolean
        Try
            ' Counts headers with this number in the chosen IsTemporary set only, so a number that
            ' exists only in the other set gives False. An error also gives False after the
            ' message.
            sSQL = " SELECT Count(PaymentNo) As CountDoc" & _
                        " FROM  PaymentHeader" & _
                        " WHERE PaymentNo = " & CSQ(xPaymentNo) & _
                        " AND IsTemporary = " & If(xIsTemporary, "1", "0")
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                lookup = True
            Else
                lookup = False
            End If
        Catch ex As Exception
            lookup = False
            MessageBox.Show("ERROR : " & ex.Message, "Exist_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function

    Friend Function Get_Export(ByVal xPaymentNo As String) As Boolean
        Try
            ' True only when Export equals exactly 1. A header with Export 0, NULL or any other
            ' value reads as not exported, and a missing header gives False.
            sSQL = " SELECT Count(PaymentNo) As CountDoc" & _
                    " FROM  PaymentHeader" & _
                    " WHERE PaymentNo = " & CSQ(xPaymentNo) & _
                    " AND Export = 1"
            recordAffect = Execute_Scalar_Integer(False)
            If recordAffect > 0 Then
                lookup = True
            Else
                lookup = False
            End If
        Catch ex As Exception
            lookup = False
            MessageBox.Show("ERROR : " & ex.Message, "Get_Export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function
    ''' <summary>
    ''' เปลี่ยน status เป็น C 
    ''' </summary>
    ''' <returns>boolean</returns>
    ''' <remarks>
    ''' Date : 23-08-2013
    ''' </remarks>
    Friend Function Cancel_Document(ByVal xPaymentNo As String) As Boolean
        Try
            ' Sets status 'C' whatever the current status or export state. Every export read here
            ' requires PaymentStatus 'P', so a cancelled payment drops out of them, while its
            ' Export value stays as it was.
            sSQL = " update paymentheader set paymentstatus = 'C' " & _
                    " WHERE PaymentNo = " & CSQ(xPaymentNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                lookup = True
            Else
                lookup = False
            End If
        Catch ex As Exception
            lookup = False
            MessageBox.Show("ERROR : " & ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lookup
    End Function
End Class
