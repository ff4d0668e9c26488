Imports System.Data.SqlClient
Imports System.Data

Partial Public Class Transac
    Inherits Database

#Region "Declare Variable"
    ''' <summary>
    ''' Holds the message of the last exception caught by AddTransacHeader_Import,
    ''' Update_NetTotal_Import, the two order-status updates, AddARHeader_Import and
    ''' EditARHeader_Import. The remaining methods report errors in a message box and leave this
    ''' field untouched.
    ''' </summary>
    Private _ERR As String
    ''' <summary>
    ''' Nothing in the class clears _ERR after a successful call. A caller should read ERR only
    ''' right after a call that returned False or 0; otherwise it may see the text of an older
    ''' failure.
    ''' </summary>
    Friend ReadOnly Property ERR As String
        Get
            Return _ERR
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Returns one row per distinct four-character prefix of Transac_Header.DocDate, in a column
    ''' named DocYear and sorted ascending. Documents whose DocDate shares the same first four
    ''' characters collapse into a single row.
    ''' </summary>
    Public Function GetYear() As DataTable
        ' The table is created before the Try, so the caller never receives Nothing. After a
        ' failure the message is shown and whatever the table holds is returned.
        Dim dt As New DataTable

        Try

            ' The query is built in the inherited sql field. Fill_DataTable and Execute_NonQuery
            ' are given no query text, so each works from whatever sql holds at that moment. sql
            ' must therefore be set immediately before each of those calls.
            sql = "SELECT Left(Transac_Header.DocDate,4) AS DocYear"
            sql &= " FROM Transac_Header"
            ' GROUP BY and ORDER BY repeat the Left expression instead of referring to the DocYear
            ' alias. A change to the prefix length has to be made in all three places.
            sql &= " GROUP BY Left(Transac_Header.DocDate,4)"
            sql &= " ORDER BY Left(Transac_Header.DocDate,4)"

            ' The filled table is given the name "dtYear".
            Fill_DataTable(dt, "dtYear")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GroupByYear")
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' Inserts one Transac_Header row across 46 columns and returns the affected-row count. Every
    ''' value is appended in the same position as its column name above. Adding a column therefore
    ''' means inserting both the name and the value at matching positions, or every later value
    ''' shifts into the wrong column.
    ''' </summary>
    Public Function AddTransacHeader(ByVal record As TransacHeaderType) As Int16

        Try

            sql = "INSERT INTO Transac_Header(DocNo, TransacType, DocDate, DocTime, ShipDate, SalesNo, VanNo,"
            sql &= " CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate, TotalBeforeDisc, CustDisc,"
            sql &= " ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht, TotalAfterDisc, VatTotal, NetTotal, DocStatus,"
            sql &= " Note, OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt, Latitude, Longtitude, SatelliteTime, ShipAddr, UpdateStk, Date1, Date2, OneDay,"
            sql &= " TotalRequisVolume, TotalCurrentStockVolume, TotalVolume, TotalRequisWeight,"
            sql &= " TotalCurrentStockWeight, GrandTotalWeight, CompanyID,BranchCode, Approved)"
            ' Text and date fields go through CSQ. Totals, discounts, credit figures, volumes and
            ' weights are appended unquoted as their string form. OverCredit, UpdateStk, OneDay
            ' and Approved pass through CInt. If those four are Boolean, CInt turns True into -1,
            ' not 1.
            sql &= " VALUES("
            sql &= CSQ(record.DocNo) & ", "
            sql &= CSQ(record.TransacType) & ", "
            sql &= CSQ(record.DocDate) & ", "
            sql &= CSQ(record.DocTime) & ", "
            sql &= CSQ(record.ShipDate) & ", "
            sql &= CSQ(record.SalesNo) & ", "
            sql &= CSQ(record.VanNo) & ", "
            sql &= CSQ(record.CustNo) & ", "
            sql &= CSQ(record.RefNo) & ", "
            sql &= CSQ(record.RefDate) & ", "
            sql &= CSQ(record.PriceListNo) & ", "
            sql &= CSQ(record.VatType) & ", "
            sql &= CSQ(record.VisitDate) & ", "
            sql &= record.TotalBeforeDisc & ", "
            sql &= record.CustDisc & ", "
            sql &= record.ShopTypeDisc & ", "
            sql &= record.DiscPer & ", "
            sql &= record.DiscPerAmt & ", "
            sql &= record.DiscBaht & ", "
            sql &= record.TotalAfterDisc & ", "
            sql &= record.VatTotal & ", "
            sql &= record.NetTotal & ", "
            sql &= CSQ(record.DocStatus) & ", "
            sql &= CSQ(record.Note) & ", "
            sql &= CInt(record.OverCredit) & ", "
            sql &= record.CreditLimit & ", "
            sql &= record.CreditBalance & ", "
            sql &= record.SumNetTotal & ", "
            sql &= record.OverCreditAmt & ", "
            sql &= CSQ(record.Latitude) & ", "
            sql &= CSQ(record.Longtitude) & ", "
            sql &= CSQ(record.SatelliteTime) & ", "
            sql &= CSQ(record.ShipAddr) & ", "
            sql &= CInt(record.UpdateStk) & ", "
            sql &= CSQ(record.Date1) & ", "
            sql &= CSQ(record.Date2) & ", "
            sql &= CInt(record.OneDay) & ", "
            sql &= record.TotalRequisVolume & ", "
            sql &= record.TotalCurrentStockVolume & ", "
            sql &= record.TotalVolume & ", "
            sql &= record.TotalRequisWeight & ", "
            sql &= record.TotalCurrentStockWeight & ", "
            sql &= record.GrandTotalWeight & ", "
            sql &= CSQ(record.CompanyID) & ", "
            sql &= CSQ(record.BranchCode) & ", "
            sql &= CInt(record.Approved) & ")"
            ' Execute_NonQuery runs the statement left in sql. recordAffect is a shared field, not
            ' a local, and the Catch below does not assign it. After an exception the method
            ' returns whatever recordAffect already held.
            recordAffect = Execute_NonQuery(False)

            ' Only an insert that touched a row is logged, together with the exact statement text.
            ' The trailing numeric arguments differ by operation: this insert puts 1 in the
            ' second, EditTransacHeader in the third and DeleteTransacHeader in the fourth
            ' position.
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", sql, 0, 1, 0, 0, 0)
            End If

        Catch ex As Exception
            ' The error is shown to the user and the method still returns recordAffect; ERR is not
            ' set on this path.
            MessageBox.Show("Could not add new record to Transac_Header!" & vbNewLine & ex.Message, "AddTransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Rewrites every non-key column of the Transac_Header row selected by DocNo plus TransacType
    ''' and returns the affected-row count. Those two fields appear only in the WHERE clause, so
    ''' this method cannot change a document's number or type. A missing row gives 0, and no insert
    ''' happens.
    ''' </summary>
    Public Function EditTransacHeader(ByVal record As TransacHeaderType) As Int16

        Try

            ' The SET list covers the same columns as the insert in AddTransacHeader, except the
            ' two key columns. A new field added to one statement needs adding to the other.
            sql = "UPDATE Transac_Header SET " &
                  " DocDate = " & CSQ(record.DocDate) & ", " &
                  "DocTime = " & CSQ(record.DocTime) & ", " &
                  "ShipDate = " & CSQ(record.ShipDate) & ", " &
                  "SalesNo = " & CSQ(record.SalesNo) & ", " &
                  "VanNo = " & CSQ(record.VanNo) & ", " &
                  "CustNo = " & CSQ(record.CustNo) & ", " &
                  "RefNo = " & CSQ(record.RefNo) & ", " &
                  "RefDate = " & CSQ(record.RefDate) & ", " &
                  "PriceListNo = " & CSQ(record.PriceListNo) & ", " &
                  "VatType = " & CSQ(record.VatType) & ", " &
                  "VisitDate = " & CSQ(record.VisitDate) & ", " &
                  "TotalBeforeDisc = " & record.TotalBeforeDisc & ", " &
                  "CustDisc = " & record.CustDisc & ", " &
                  "ShopTypeDisc = " & record.ShopTypeDisc & ", " &
                  "DiscPer = " & record.DiscPer & ", " &
                  "DiscPerAmt = " & record.DiscPerAmt & ", " &
                  "DiscBaht = " & record.DiscBaht & ", " &
                  "TotalAfterDisc = " & record.TotalAfterDisc & ", " &
                  "VatTotal = " & record.VatTotal & ", " &
                  "NetTotal = " & record.NetTotal & ", " &
                  "DocStatus = " & CSQ(record.DocStatus) & ", " &
                  "Note = " & CSQ(record.Note) & ", " &
                  "OverCredit = " & CInt(record.OverCredit) & ", " &
                  "CreditLimit = " & record.CreditLimit & ", " &
                  "CreditBalance = " & record.CreditBalance & ", " &
                  "SumNetTotal = " & record.SumNetTotal & ", " &
                  "OverCreditAmt = " & record.OverCreditAmt & ", " &
                  "Latitude = " & CSQ(record.Latitude) & ", " &
                  "Longtitude = " & CSQ(record.Longtitude) & ", " &
                  "SatelliteTime = " & CSQ(record.SatelliteTime) & ", " &
                  "ShipAddr = " & CSQ(record.ShipAddr) & ", " &
                  "UpdateStk = " & CInt(record.UpdateStk) & ", " &
                  "Date1 = " & CSQ(record.Date1) & ", " &
                  "Date2 = " & CSQ(record.Date2) & ", " &
                  "OneDay = " & CSQ(CInt(record.OneDay)) & ", " &
                  "TotalRequisVolume = " & record.TotalRequisVolume & ", " &
                  "TotalCurrentStockVolume = " & record.TotalCurrentStockVolume & ", " &
                  "TotalVolume = " & CSQ(record.TotalVolume) & ", " &
                  "TotalRequisWeight = " & record.TotalRequisWeight & ", " &
                  "TotalCurrentStockWeight = " & record.TotalCurrentStockWeight & ", " &
                  "GrandTotalWeight = " & CSQ(record.GrandTotalWeight) & ", " &
                  "CompanyID = " & CSQ(record.CompanyID) & ", " &
                  "BranchCode = " & CSQ(record.BranchCode) & ", " &
                  "Approved = " & CInt(record.Approved) &
                  " WHERE DocNo = " & CSQ(record.DocNo) &
                  " AND TransacType = " & CSQ(record.TransacType)

            ' The statement is run from sql as built just above, and recordAffect receives its
            ' count.
            recordAffect = Execute_NonQuery(False)

            ' Logged only when a row changed, with 1 in the third numeric position of Save_Log.
            ' This distinguishes it from the insert and delete calls, which use the second and
            ' fourth positions.
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", sql, 0, 0, 1, 0, 0)
            End If

        Catch ex As Exception
            ' As with the insert, the error is shown in a message box and ERR is not touched.
            MessageBox.Show("Could not edit record to Transac_Header!" & vbNewLine & ex.Message, "EditTransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Differs from AddTransacHeader in several ways. It also writes RefInvNo, RefInvDate and
    ''' FromVanNo, and it ignores record.DocTime in favour of the database server's clock. It stamps
    ''' five date columns with GETDATE() and does not call Save_Log. Errors come back as a 0 result
    ''' with the message in ERR, instead of a message box.
    ''' </summary>
    Public Function AddTransacHeader_Import(ByVal record As TransacHeaderType) As Int16

        Try

            sql = "INSERT INTO Transac_Header(DocNo, TransacType, DocDate, DocTime, ShipDate, SalesNo, VanNo,"
            sql &= " CustNo, RefNo, RefDate, RefInvNo, RefInvDate, PriceListNo, VatType, VisitDate, TotalBeforeDisc, CustDisc,"
            sql &= " ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht, TotalAfterDisc, VatTotal, NetTotal, DocStatus,"
            sql &= " Note, OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt, Latitude, Longtitude, SatelliteTime, ShipAddr, UpdateStk, Date1, Date2, OneDay,"
            sql &= " TotalRequisVolume, TotalCurrentStockVolume, TotalVolume, TotalRequisWeight,"
            sql &= " TotalCurrentStockWeight, GrandTotalWeight, CompanyID, BranchCode, FromVanNo, Approved, CreatedDate,ApprovedDate,UpdateStkDate,Document_Modified, ImportedDate)"
            sql &= " VALUES("
            sql &= CSQ(record.DocNo) & ", "
            sql &= CSQ(record.TransacType) & ", "
            ' No comma is appended after DocDate here, because each driver branch below opens with
            ' its own comma. The ShipDate line then starts with ", " to close off the DocTime
            ' expression.
            sql &= CSQ(record.DocDate)
            ' DB_DRIVER selects the SQL dialect that produces the current server time as hour and
            ' minute. On MySQL, DATE_FORMAT with '%H:%i' yields 24-hour HH:MM directly.
            If DB_DRIVER = "MySQL ODBC" Then
                sql &= ", DATE_FORMAT(now(),'%H:%i')"
            Else
                ' CONVERT with style 114 renders the time as hh:mi:ss:mmm in 24-hour form. For
                ' example, 14:05:09:123 is cut by LEFT(...,5) to 14:05, the same shape as the
                ' MySQL branch.
                sql &= ", LEFT(CONVERT( VARCHAR(15), GETDATE() , 114 ), 5)"
            End If
            sql &= ", " & CSQ(record.ShipDate) & ", "
            sql &= CSQ(record.SalesNo) & ", "
            sql &= CSQ(record.VanNo) & ", "
            sql &= CSQ(record.CustNo) & ", "
            sql &= CSQ(record.RefNo) & ", "
            sql &= CSQ(record.RefDate) & ", "
            sql &= CSQ(record.RefInvNo) & ", "
            sql &= CSQ(record.RefInvDate) & ", "
            sql &= CSQ(record.PriceListNo) & ", "
            sql &= CSQ(record.VatType) & ", "
            sql &= CSQ(record.VisitDate) & ", "
            sql &= record.TotalBeforeDisc & ", "
            sql &= record.CustDisc & ", "
            sql &= record.ShopTypeDisc & ", "
            sql &= record.DiscPer & ", "
            sql &= record.DiscPerAmt & ", "
            sql &= record.DiscBaht & ", "
            sql &= record.TotalAfterDisc & ", "
            sql &= record.VatTotal & ", "
            sql &= record.NetTotal & ", "
            sql &= CSQ(record.DocStatus) & ", "
            sql &= CSQ(record.Note) & ", "
            sql &= CInt(record.OverCredit) & ", "
            sql &= record.CreditLimit & ", "
            sql &= record.CreditBalance & ", "
            sql &= record.SumNetTotal & ", "
            sql &= record.OverCreditAmt & ", "
            sql &= CSQ(record.Latitude) & ", "
            sql &= CSQ(record.Longtitude) & ", "
            sql &= CSQ(record.SatelliteTime) & ", "
            sql &= CSQ(record.ShipAddr) & ", "
            sql &= CInt(record.UpdateStk) & ", "
            sql &= CSQ(record.Date1) & ", "
            sql &= CSQ(record.Date2) & ", "
            sql &= CInt(record.OneDay) & ", "
            sql &= record.TotalRequisVolume & ", "
            sql &= record.TotalCurrentStockVolume & ", "
            sql &= record.TotalVolume & ", "
            sql &= record.TotalRequisWeight & ", "
            sql &= record.TotalCurrentStockWeight & ", "
            sql &= record.GrandTotalWeight & ", "
            sql &= CSQ(record.CompanyID) & ", "
            sql &= CSQ(record.BranchCode) & ", "
            sql &= CSQ(record.FromVanNo) & ", "
            ' The five GETDATE() calls fill CreatedDate, ApprovedDate, UpdateStkDate,
            ' Document_Modified and ImportedDate, in that column order. They are appended the same
            ' way whichever DB_DRIVER is set.
            sql &= CInt(record.Approved) & ", GETDATE(), GETDATE(), GETDATE(), GETDATE(), GETDATE())"
            ' No log entry is written for imported rows on any path.
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            ' Failure is reported silently: the message goes to ERR and the forced 0 tells the
            ' caller the row was not added.
            _ERR = ex.Message
            recordAffect = 0
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Overwrites only NetTotal on the header keyed by idocno and idoctype. Returns True when at
    ''' least one row changed. Returns False both when no row matched and when the statement failed;
    ''' only the failure case writes to ERR.
    ''' </summary>
    Friend Function Update_NetTotal_Import(ByVal idocno As String, ByVal idoctype As String, ByVal inettotal As Double) As Boolean

        Try
            ' inettotal is appended unquoted, as the string form of the Double.
            sql = " UPDATE Transac_Header SET " &
                  "NetTotal = " & inettotal &
                  " WHERE DocNo = " & CSQ(idocno) &
                  " AND TransacType = " & CSQ(idoctype)

            recordAffect = Execute_NonQuery(False)
            ' The result is set by assigning to the function name, and every path through the Try
            ' and Catch assigns it.
            If recordAffect > 0 Then
                Update_NetTotal_Import = True
            Else
                Update_NetTotal_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_NetTotal_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Writes only TotalBeforeDisc, TotalAfterDisc, VatTotal and NetTotal from rHeader and leaves
    ''' discounts, VatType and all other columns as stored. Returns True when a row changed. A
    ''' failure shows a message box rather than setting ERR, unlike the _Import methods.
    ''' </summary>
    Friend Function Update_Summary(ByVal rHeader As TransacHeaderType) As Boolean

        Try
            sql = " UPDATE Transac_Header SET " &
                  "TotalBeforeDisc = " & rHeader.TotalBeforeDisc &
                  ",TotalAfterDisc = " & rHeader.TotalAfterDisc &
                  ",VatTotal = " & rHeader.VatTotal &
                  ",NetTotal = " & rHeader.NetTotal &
                  " WHERE DocNo = " & CSQ(rHeader.DocNo) &
                  " AND TransacType = " & CSQ(rHeader.TransacType)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Summary = True
            Else
                Update_Summary = False
            End If
        Catch ex As Exception
            Update_Summary = False
            MessageBox.Show(ex.Message, "Update_Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Updates OrderHeader rather than Transac_Header, setting SalesStatus on every row with the
    ''' given OrderNo. An unknown order number returns False without touching ERR.
    ''' </summary>
    Friend Function Update_Order_SalesStatus_Import(ByVal xOrderNo As String, ByVal xSalesStatus As String) As Boolean

        Try
            sql = " UPDATE OrderHeader SET " &
                  "SalesStatus = " & CSQ(xSalesStatus) &
                  " WHERE OrderNo = " & CSQ(xOrderNo)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Order_SalesStatus_Import = True
            Else
                Update_Order_SalesStatus_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_Order_SalesStatus_Import = False
        End Try

    End Function

    ''' <summary>
    ''' A row in OrderDetail changes only when OrderNo, Seq and ItemCode all match. A correct order
    ''' with a wrong Seq or item code therefore returns False, and ERR is left as it was.
    ''' </summary>
    Friend Function Update_Order_LineStatus_Import(ByVal xOrderNo As String, ByVal xSeq As Integer, ByVal xItemCode As String, ByVal xLineStatus As String) As Boolean

        Try
            sql = " UPDATE OrderDetail SET " &
                  "LineStatus = " & CSQ(xLineStatus) &
                  " WHERE OrderNo = " & CSQ(xOrderNo) &
                  " AND Seq = " & xSeq &
                  " AND ItemCode = " & CSQ(xItemCode)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Update_Order_LineStatus_Import = True
            Else
                Update_Order_LineStatus_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            Update_Order_LineStatus_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Removes the Transac_Header row keyed by iDocNo and iTransacType and returns the count: 1
    ''' when the row existed, 0 when it did not. Only this table is touched by the statement here.
    ''' </summary>
    Public Function DeleteTransacHeader(ByVal iDocNo As String, ByVal iTransacType As String) As Int16

        Try
            sql = "DELETE FROM Transac_Header"
            sql &= " WHERE DocNo = " & CSQ(iDocNo)
            sql &= " AND TransacType = " & CSQ(iTransacType)
            recordAffect = Execute_NonQuery(False)

            ' Logged with 1 in the fourth numeric position of Save_Log, matching the pattern used
            ' by the insert and edit methods.
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", sql, 0, 0, 0, 1, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of Transac_Header!" & vbNewLine & ex.Message, "DeleteTransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Inserts 18 header columns into ARHeader, including OrderType, which none of the
    ''' Transac_Header statements write. DiscPer, DiscPerAmt, DiscBaht and the credit, location and
    ''' stock fields are not carried over. No Save_Log call is made.
    ''' </summary>
    Public Function AddARHeader(ByVal record As TransacHeaderType) As Int16

        Try
            sql = "INSERT INTO ARHeader(DocNo, TransacType, DocDate, DocTime, ShipDate ," &
                  " SalesNo, CustNo, RefNo, RefDate, VatType " &
                  "  , TotalBeforeDisc, CustDisc, ShopTypeDisc," &
                  "TotalAfterDisc, VatTotal, NetTotal, DocStatus, OrderType )" &
                  " VALUES(" &
                  CSQ(record.DocNo) & ", " &
                  CSQ(record.TransacType) & ", " &
                  CSQ(record.DocDate) & ", " &
                  CSQ(record.DocTime) & ", " &
                  CSQ(record.ShipDate) & ", " &
                  CSQ(record.SalesNo) & ", " &
                  CSQ(record.CustNo) & ", " &
                  CSQ(record.RefNo) & ", " &
                  CSQ(record.RefDate) & ", " &
                  CSQ(record.VatType) & ", " &
                  record.TotalBeforeDisc & ", " &
                  record.CustDisc & ", " &
                  record.ShopTypeDisc & ", " &
                  record.TotalAfterDisc & ", " &
                  record.VatTotal & ", " &
                  record.NetTotal & ", " &
                  CSQ(record.DocStatus) & ", " &
                  CSQ(record.OrderType) & ")"

            ' Returns the count from Execute_NonQuery, and the failure path shows a message box
            ' instead of setting ERR.
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to Transac_Header!" & vbNewLine & ex.Message, "AddARHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Runs the same INSERT as AddARHeader but returns True or False and stores errors in ERR. The
    ''' two statement texts are separate copies, so a column change must be made in both.
    ''' </summary>
    Public Function AddARHeader_Import(ByVal record As TransacHeaderType) As Boolean

        Try
            sql = "INSERT INTO ARHeader(DocNo, TransacType, DocDate, DocTime, ShipDate ," &
                  " SalesNo, CustNo, RefNo, RefDate, VatType " &
                  "  , TotalBeforeDisc, CustDisc, ShopTypeDisc," &
                  "TotalAfterDisc, VatTotal, NetTotal, DocStatus, OrderType )" &
                  " VALUES(" &
                  CSQ(record.DocNo) & ", " &
                  CSQ(record.TransacType) & ", " &
                  CSQ(record.DocDate) & ", " &
                  CSQ(record.DocTime) & ", " &
                  CSQ(record.ShipDate) & ", " &
                  CSQ(record.SalesNo) & ", " &
                  CSQ(record.CustNo) & ", " &
                  CSQ(record.RefNo) & ", " &
                  CSQ(record.RefDate) & ", " &
                  CSQ(record.VatType) & ", " &
                  record.TotalBeforeDisc & ", " &
                  record.CustDisc & ", " &
                  record.ShopTypeDisc & ", " &
                  record.TotalAfterDisc & ", " &
                  record.VatTotal & ", " &
                  record.NetTotal & ", " &
                  CSQ(record.DocStatus) & ", " &
                  CSQ(record.OrderType) & ")"

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                AddARHeader_Import = True
            Else
                AddARHeader_Import = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            AddARHeader_Import = False
        End Try

    End Function

    ''' <summary>
    ''' Updates the 16 non-key ARHeader columns on the row matched by DocNo plus TransacType and
    ''' returns the affected-row count. Nothing is inserted when the row is missing; the result is
    ''' simply 0.
    ''' </summary>
    Public Function EditARHeader(ByVal record As TransacHeaderType) As Int16

        Try
            sql = "UPDATE ARHeader SET " &
                  " DocDate = " & CSQ(record.DocDate) & ", " &
                  "DocTime = " & CSQ(record.DocTime) & ", " &
                  "ShipDate = " & CSQ(record.ShipDate) & ", " &
                  "SalesNo = " & CSQ(record.SalesNo) & ", " &
                  "CustNo = " & CSQ(record.CustNo) & ", " &
                  "RefNo = " & CSQ(record.RefNo) & ", " &
                  "RefDate = " & CSQ(record.RefDate) & ", " &
                  "VatType = " & CSQ(record.VatType) & ", " &
                  "TotalBeforeDisc = " & record.TotalBeforeDisc & ", " &
                  "CustDisc = " & record.CustDisc & ", " &
                  "ShopTypeDisc = " & record.ShopTypeDisc & ", " &
                  "TotalAfterDisc = " & record.TotalAfterDisc & ", " &
                  "VatTotal = " & record.VatTotal & ", " &
                  "NetTotal = " & record.NetTotal & ", " &
                  "DocStatus = " & CSQ(record.DocStatus) & ", " &
                  "OrderType = " & CSQ(record.OrderType) &
                  " WHERE DocNo = " & CSQ(record.DocNo) &
                  " AND TransacType = " & CSQ(record.TransacType)

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to Transac_Header!" & vbNewLine & ex.Message, "EditARHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Does the same as EditARHeader but returns True or False. False covers both a missing row and
    ''' a failed statement. Only ERR tells them apart, and only if it was empty before the call,
    ''' since nothing here clears it.
    ''' </summary>
    Public Function EditARHeader_Import(ByVal record As TransacHeaderType) As Boolean

        Try
            sql = "UPDATE ARHeader SET " &
                  " DocDate = " & CSQ(record.DocDate) & ", " &
                  "DocTime = " & CSQ(record.DocTime) & ", " &
                  "ShipDate = " & CSQ(record.ShipDate) & ", " &
                  "SalesNo = " & CSQ(record.SalesNo) & ", " &
                  "CustNo = " & CSQ(record.CustNo) & ", " &
                  "RefNo = " & CSQ(record.RefNo) & ", " &
                  "RefDate = " & CSQ(record.RefDate) & ", " &
                  "VatType = " & CSQ(record.VatType) & ", " &
                  "TotalBeforeDisc = " & record.TotalBeforeDisc & ", " &
                  "CustDisc = " & record.CustDisc & ", " &
                  "ShopTypeDisc = " & record.ShopTypeDisc & ", " &
                  "TotalAfterDisc = " & record.TotalAfterDisc & ", " &
                  "VatTotal = " & record.VatTotal & ", " &
                  "NetTotal = " & record.NetTotal & ", " &
                  "DocStatus = " & CSQ(record.DocStatus) & ", " &
                  "OrderType = " & CSQ(record.OrderType) &
                  " WHERE DocNo = " & CSQ(record.DocNo) &
                  " AND TransacType = " & CSQ(record.TransacType)

            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                EditARHeader_Import = True
            Else
                EditARHeader_Import = False
            End If

        Catch ex As Exception
            ' The exception message is kept for the caller, and no dialog is shown.
            _ERR = ex.Message
            EditARHeader_Import = False
        End Try

    End Function

End Class
