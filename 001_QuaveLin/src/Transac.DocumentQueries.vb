' Builds and runs SQL statements for transaction documents: it updates and deletes lines of
' Transac_Detail, reads headers and lines from Transac_Header, Transac_Detail, TransMoneyHeader,
' TransMoneyDetail, IRHeader and RefundDetail, and sums line quantities. Each method first
' assembles its statement text in the inherited SQL field, then calls a Database helper
' (Execute_NonQuery, Fill_DataSet, Fill_DataTable or Execute_Scalar_Integer) that is given no
' statement argument. So the text must be complete before that call, and every call overwrites
' what the previous one left in SQL. Failures are caught inside each method and shown in a message
' box, and the method then returns 0, Nothing or an empty set, so callers must check the result
' rather than expect an exception. The private QuotedInList helper turns a comma-separated
' argument into the list inside an IN clause for the header queries.
Imports System.Data.Odbc

Partial Public Class Transac
    Inherits Database

    ''' <summary>
    ''' Overwrites the editable columns of one Transac_Detail line, found by the five key columns
    ''' DocNo, TransacType, Seq, ItemCode and IsFree, the same key that the five-argument
    ''' DeleteTransacDetail uses. Numeric and flag fields are concatenated as they stand, while text
    ''' and date fields go through CSQ. Returns the affected row count held in recordAffect: 0 both
    ''' when no row matched and when the statement failed. Unlike the two-argument delete, it writes
    ''' no Save_Log entry.
    ''' </summary>
    Public Function EditTransacDetail(ByVal record As TransacDetailType) As Int16

        Try

            SQL = "UPDATE Transac_Detail"
            SQL &= " SET"
            SQL &= " PackSize = " & record.PackSize
            SQL &= ", Qty = " & record.Qty
            SQL &= ", RefQty = " & record.RefQty
            SQL &= ", Cost = " & record.Cost
            SQL &= ", Price = " & record.Price
            SQL &= ", Amount = " & record.Amount
            SQL &= ", ItemDisc = " & record.ItemDisc
            SQL &= ", DiscLevel1 = " & record.DiscLevel1
            SQL &= ", DiscLevel2 = " & record.DiscLevel2
            SQL &= ", DiscLevel3 = " & record.DiscLevel3
            SQL &= ", ItemDiscPerAmt = " & record.ItemDiscPerAmt
            SQL &= ", ItemDiscBaht = " & record.ItemDiscBaht
            SQL &= ", AvgGroupDisc = " & record.AvgGroupDisc
            SQL &= ", AvgCustDisc = " & record.AvgCustDisc
            SQL &= ", AvgShopTypeDisc = " & record.AvgShopTypeDisc
            SQL &= ", AvgDiscPer = " & record.AvgDiscPer
            SQL &= ", AvgDiscBaht = " & record.AvgDiscBaht
            SQL &= ", NetAmount = " & record.NetAmount
            SQL &= ", VatAmount = " & record.VatAmount
            SQL &= ", FreeBy = " & CSQ(record.FreeBy)
            SQL &= ", RTypeCode = " & CSQ(record.RTypeCode)
            SQL &= ", InvNumber = " & CSQ(record.InvNumber)
            SQL &= ", InvDate = " & CSQ(record.InvDate)
            SQL &= ", Selected = " & record.Selected
            SQL &= ", TranNote = " & CSQ(record.TranNote)
            SQL &= ", WhsCode = " & CSQ(record.WhsCode)
            SQL &= ", KeyinQty = " & record.KeyInQty
            SQL &= ", SuggestQty = " & record.SuggestQty
            SQL &= ", RequisVolume = " & record.RequisVolume
            SQL &= ", CurrentStock = " & CSQ(record.CurrentStock)
            SQL &= ", CurrentStockVolume = " & record.CurrentStockVolume
            SQL &= ", TotalVolume = " & record.TotalVolume
            SQL &= " WHERE DocNo = " & CSQ(record.DocNo)
            SQL &= " And TransacType = " & CSQ(record.TransacType)
            SQL &= " And Seq = " & record.Seq
            SQL &= " And ItemCode = " & CSQ(record.ItemCode)
            SQL &= " And IsFree = " & record.IsFree

            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            ' Reset here so that a failure returns 0 rather than a count left in the shared
            ' recordAffect field by an earlier call on this instance.
            recordAffect = 0
            MessageBox.Show("Could Not edit record to Transac_Detail!" & vbNewLine & ex.Message(), "EditTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Removes every line of one document, all Seq values at once, and returns how many rows went.
    ''' Save_Log is called only when at least one row was removed, with the executed statement text
    ''' as its third argument, so deleting a document that has no lines leaves no log entry.
    ''' </summary>
    Public Function DeleteTransacDetail(ByVal iDocNo As String, ByVal iTransacType As String) As Int16

        Try

            SQL = "DELETE FROM Transac_Detail WHERE DocNo = " & CSQ(iDocNo) & " And TransacType = " & CSQ(iTransacType)

            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)

        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could Not delete record out of Transac_Detail!" & vbNewLine & ex.Message(), "DeleteTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Removes a single line, matched on the same five key columns that EditTransacDetail updates
    ''' by. This overload writes no Save_Log entry and returns 0 when nothing matched or the delete
    ''' failed.
    ''' </summary>
    Public Function DeleteTransacDetail(ByVal iDocNo As String, ByVal iTransacType As String, ByVal iSeq As Int16, ByVal iItemCode As String, ByVal iIsFree As Int16) As Int16

        Try
            SQL = "DELETE FROM Transac_Detail"
            SQL &= " WHERE DocNo = " & CSQ(iDocNo)
            SQL &= " And TransacType = " & CSQ(iTransacType)
            SQL &= " And Seq = " & iSeq
            SQL &= " And ItemCode = " & CSQ(iItemCode)
            SQL &= " And IsFree = " & iIsFree
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could Not delete record out of Transac_Detail!" & vbNewLine & ex.Message(), "DeleteTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect

    End Function

    ''' <summary>
    ''' Lists the non-cancelled movements of one item on one van for documents whose period comes
    ''' after iPeriod, ordered by date, van, item, type and document. The period is the first seven
    ''' characters of DocDate compared as text, so iPeriod must use the same layout; with DocDate
    ''' held as yyyy-mm-dd the comparison is on yyyy-mm, and the period passed in is itself excluded
    ''' by the strict &gt;. On failure the empty DataSet created above the Try is returned instead
    ''' of Nothing.
    ''' </summary>
    Public Function GetTransac(ByVal iPeriod As String, ByVal iVanNo As String, ByVal iItemCode As String) As DataSet

        Dim myDataSet As New DataSet

        Try
            SQL = "SELECT Transac_Header.DocDate, Transac_Header.VanNo, Transac_Detail.ItemCode, Left([DocDate],7) AS DocPeriod, Transac_Detail.TransacType, Transac_Header.DocNo, Transac_Detail.RTypeCode, Transac_Detail.Cost, Transac_Detail.Qty"
            SQL &= " FROM Transac_Header"
            ' Headers and lines are matched on the TransacType and DocNo pair, the same pair that
            ' every by-document query in this class filters on.
            SQL &= " INNER JOIN Transac_Detail ON (Transac_Header.TransacType = Transac_Detail.TransacType) And (Transac_Header.DocNo = Transac_Detail.DocNo)"
            SQL &= " WHERE Transac_Header.VanNo = " & CSQ(iVanNo)
            SQL &= " And Transac_Detail.ItemCode = " & CSQ(iItemCode)
            SQL &= " And Left([DocDate],7)> " & CSQ(iPeriod)
            SQL &= " And Transac_Header.DocStatus <> 'C'"
            SQL &= " ORDER BY Transac_Header.DocDate, Transac_Header.VanNo, Transac_Detail.ItemCode, Transac_Detail.TransacType, Transac_Header.DocNo"

            Call Fill_DataSet(myDataSet, "Transac")
        Catch ex As Exception
            MessageBox.Show("Could not read Transac data!" & vbNewLine & ex.Message(), "GetTransac", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return myDataSet

    End Function

    ''' <summary>
    ''' Reads headers of one TransacType whose DocDate lies between iFromDate and iToDate, with both
    ''' ends included by BETWEEN, and whose status is in iDocStatus. iDocStatus may hold several
    ''' comma-separated codes, bare or quoted, which QuotedInList turns into the IN list. When
    ''' iModifiedOnly is True, only rows with Export 0 or NULL are returned, so rows never flagged
    ''' count as not yet exported. Returns Nothing on failure.
    ''' </summary>
    Public Function GetTransacHeaderByDateByStatus(ByVal iDocType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet

        Try
            SQL = "SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            SQL &= ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            SQL &= ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            SQL &= ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            SQL &= ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            SQL &= ", Latitude, Longtitude, SatelliteTime, ShipAddr"
            SQL &= " FROM Transac_Header"
            SQL &= " WHERE TransacType = " & CSQ(iDocType)
            SQL &= " AND (DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            SQL &= " AND DocStatus In (" & QuotedInList(iDocStatus) & ")"
            If iModifiedOnly Then
                SQL &= " AND (Export = 0 Or Export IS NULL)"
            End If
            SQL &= " ORDER BY DocNo"

            Dim myDataSet As New DataSet

            ' The rows are placed in a table named SalesOrderHeader inside the returned set.
            Call Fill_DataSet(myDataSet, "SalesOrderHeader")

            Return myDataSet

        Catch ex As Exception
            MessageBox.Show("Could not read TransacHeader data!" & vbNewLine & ex.Message(), "GetTransacHeaderByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Works like GetTransacHeaderByDateByStatus, except that iDocType is also a comma-separated
    ''' list expanded by QuotedInList, so several transaction types can be read in one call, and
    ''' OrderType is added to the columns. The result table is still named SalesOrderHeader.
    ''' </summary>
    Public Function GetTransacHeaderByDateByStatus11111(ByVal iDocType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet

        Try
            SQL = "SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            SQL &= ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            SQL &= ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            SQL &= ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            SQL &= ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            SQL &= ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType"
            SQL &= " FROM Transac_Header"
            SQL &= " WHERE (DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            SQL &= " AND TransacType In (" & QuotedInList(iDocType) & ")"
            SQL &= " AND DocStatus In (" & QuotedInList(iDocStatus) & ")"
            If iModifiedOnly Then
                SQL &= " AND (Export = 0 Or Export IS NULL)"
            End If
            SQL &= " ORDER BY DocNo"

            Dim myDataSet As New DataSet

            Call Fill_DataSet(myDataSet, "SalesOrderHeader")

            Return myDataSet

        Catch ex As Exception
            MessageBox.Show("Could not read TransacHeader data!" & vbNewLine & ex.Message(), "GetTransacHeaderByDateByStatus11111", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing

        End Try

    End Function


    'for TransMoneyHeader
    Public Function GetTransacHeaderByDateByStatus2(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet

        ' Reads TransMoneyHeader rows by date range and status. Unlike the Transac_Header
        ' variants, DocStatus is compared with =, so iDocStatus is one code, not a list. The
        ' Export filter behaves the same way when iModifiedOnly is True, and the table is again
        ' named SalesOrderHeader.
        Try
            SQL = "SELECT DocNo, DocDate, SalesNo, TransferNo, TransferDate, BankCode, NetTotal, TransferTotal, DocStatus"
            SQL &= " FROM TransMoneyHeader"
            SQL &= " WHERE DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate)
            SQL &= " AND DocStatus = " & CSQ(iDocStatus)
            If iModifiedOnly Then
                SQL &= " AND (Export = 0 Or Export IS NULL)"
            End If
            SQL &= " ORDER BY DocNo"

            Dim myDataSet As New DataSet

            Call Fill_DataSet(myDataSet, "SalesOrderHeader")

            Return myDataSet

        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyHeader data!" & vbNewLine & ex.Message(), "GetTransacHeaderByDateByStatus2", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns the lines of one TransMoneyHeader document in Seq order, or Nothing on failure.
    ''' </summary>
    Public Function GetTransacDetailByDocNo_5(ByVal iDocNo As String) As DataSet

        Try
            SQL = "SELECT d.DocNo, d.Seq, d.InvNo, d.InvDate, d.NetAmt, d.TransferAmt"
            SQL &= " FROM TransMoneyDetail d"
            SQL &= " WHERE d.DocNo = " & CSQ(iDocNo)
            SQL &= " ORDER BY d.Seq"

            Dim myDataSet As New DataSet

            Call Fill_DataSet(myDataSet, "TransMoneyDetail")

            Return myDataSet

        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyDetail data!" & vbNewLine & ex.Message(), "GetTransacDetailByDocNo_5", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Reads every IRHeader column for one IRNo into a DataTable named IRHeader. On failure the
    ''' message box shows only the exception text, and the empty table is returned rather than
    ''' Nothing.
    ''' </summary>
    Public Function GetIRHeaderByDocNo(ByVal iDocNo As String) As DataTable
        Dim dataTable As New DataTable

        Try
            SQL = "select * from IRHeader WHERE IRNo = " & CSQ(iDocNo)

            Call Fill_DataTable(dataTable, "IRHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "GetIRHeaderByDocNo")
        End Try

        Return dataTable
    End Function

    ''' <summary>
    ''' Reads one header by its DocNo and TransacType pair and adds DocDateDisplay, the date as
    ''' dd/mm/yyyy text. The expression depends on DB_DRIVER: for "MySQL ODBC" it cuts the day,
    ''' month and year out of the stored text by position, and for any other value it uses CONVERT.
    ''' </summary>
    Public Function GetTransacHeaderByDocNo(ByVal iDocNo As String, ByVal iDocType As String) As DataSet

        Try
            SQL = "SELECT DocNo, TransacType, DocDate"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    ' Characters 9-10, 6-7 and 1-4 are the day, month and year of a value laid out
                    ' as yyyy-mm-dd, so the pieces are joined back as dd/mm/yyyy.
                    SQL &= " ,concat(substring(DocDate,9,2) ,'/' , substring(DocDate,6,2) ,'/', substring(DocDate,1,4)) AS DocDateDisplay"
                Case Else
                    ' Style 103 gives dd/mm/yyyy, and the CAST to DATETIME lets that style apply
                    ' even when DocDate is held as text.
                    SQL &= " ,CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DocDateDisplay"
            End Select
            SQL &= ", DocTime, ShipDate, SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate, TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht, TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note, OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt, DirectShip, Latitude, Longtitude, SatelliteTime, ShipAddr, BranchNo, UpdateStk, Date1, Date2, OneDay, TotalRequisVolume, TotalCurrentStockVolume, TotalVolume, TotalRequisWeight, TotalCurrentStockWeight, GrandTotalWeight, Approved, FromVanNo,Export,BranchCode,CompanyID,TotalCoupon,TotalUseDisc, RefInvNo, RefInvDate , UpdateStkDate"
            SQL &= " FROM Transac_Header"
            SQL &= " WHERE DocNo = " & CSQ(iDocNo)
            SQL &= " AND TransacType = " & CSQ(iDocType)

            Dim myDataSet As New DataSet

            Call Fill_DataSet(myDataSet, "TransacHeader")

            Return myDataSet

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "GetTransacHeaderByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Reads all lines of one document with the item description and unit name. Both joins are
    ''' INNER, so a line whose ItemCode has no Item row, or whose UnitCode has no Unit row, is left
    ''' out of the result.
    ''' </summary>
    Public Function GetTransacDetailByDocNo(ByVal iDocNo As String, ByVal iDocType As String) As DataSet

        Try
            ' KeyInQty falls back to Qty divided by UnitFactor when the stored value is 0, cast to
            ' a whole number: Qty 24 with UnitFactor 12 gives 2. A stored non-zero KeyInQty is
            ' returned unchanged.
            SQL = "SELECT td.DocNo, td.TransacType, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree, td.PackSize, td.Qty, td.UnitCode, td.UnitFactor, u.UnitName, td.RefQty, td.RefUnitCode, td.RefUnitFactor, td.Cost, td.Price, td.Amount, td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3, td.ItemDiscPerAmt, td.ItemDiscBaht, td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3, td.GroupDiscPerAmt, td.GroupDiscBaht, td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht, td.FreeItemDisc, td.FreeAvgGroupDisc, td.FreeGroupDiscLevel1, td.NetAmount, td.VatAmount, td.FreeBy, td.RTypeCode, td.InvNumber, td.InvDate, td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode, td.FreeByStepNo, td.GLAccount, td.Selected, td.TranNote, td.WhsCode, td.SuggestQty, td.RequisVolume, td.CurrentStock, td.CurrentStockVolume, td.TotalVolume, td.RequisWeight, td.CurrentStockWeight, td.TotalWeight, (case when td.KeyInQty=0 then CAST((td.Qty/td.UnitFactor) AS SIGNED) else KeyInQty end) as KeyInQty "
            SQL &= " FROM Transac_Detail td INNER JOIN Item i ON td.ItemCode = i.ItemCode INNER JOIN Unit u ON td.UnitCode = u.UnitCode"
            SQL &= " WHERE td.DocNo = " & CSQ(iDocNo)
            SQL &= " And td.TransacType = " & CSQ(iDocType)
            SQL &= " ORDER BY td.Seq"

            Dim myDataSet As New DataSet

            Call Fill_DataSet(myDataSet, "TransacDetail")

            Return myDataSet

        Catch ex As Exception
            MessageBox.Show("Could Not read TransacDetail data!" & vbNewLine & ex.Message(), "GetTransacDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Shorter line list: UnitName comes from the Item row instead of a Unit join, and only the
    ''' pack size and the two quantities are returned besides the keys and description.
    ''' </summary>
    Public Function GetTransacDetailByDocNo_2(ByVal iDocNo As String, ByVal iDocType As String) As DataSet

        Try
            SQL = "SELECT d.DocNo, d.Seq, d.ItemCode, d.IsFree, i.ItemDesc, i.UnitName"
            SQL &= ", d.PackSize, d.Qty, d.RefQty"
            SQL &= " FROM Transac_Detail d"
            SQL &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
            SQL &= " WHERE d.DocNo = " & CSQ(iDocNo)
            SQL &= " And d.TransacType = " & CSQ(iDocType)
            SQL &= " ORDER BY d.Seq"

            Dim myDataSet As New DataSet

            Call Fill_DataSet(myDataSet, "SalesOrderDetail")

            Return myDataSet

        Catch ex As Exception
            MessageBox.Show("Could Not read TransacDetail data!" & vbNewLine & ex.Message(), "GetTransacDetailByDocNo_2", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns the quantity and unit columns of each line. Item is joined although none of its
    ''' columns are selected, so the join only drops lines whose ItemCode is missing from Item.
    ''' </summary>
    Public Function GetTransacDetailByDocNo_3(ByVal iDocNo As String, ByVal iDocType As String) As DataSet

        Try
            SQL = "SELECT d.DocNo, d.Seq, d.ItemCode, d.IsFree , d.Qty,  d.UnitCode, d.UnitFactor, d.RefQty, d.RefUnitCode, d.RefUnitFactor"
            SQL &= " FROM Transac_Detail d"
            SQL &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
            SQL &= " WHERE d.DocNo = " & CSQ(iDocNo)
            SQL &= " And d.TransacType = " & CSQ(iDocType)
            SQL &= " ORDER BY d.Seq"

            Dim myDataSet As New DataSet

            Call Fill_DataSet(myDataSet, "Transac_Detail")

            Return myDataSet

        Catch ex As Exception
            MessageBox.Show("Could Not read Transac_Detail data!" & vbNewLine & ex.Message(), "GetTransacDetailByDocNo_3", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Sums Qty over every line of one item in one document. There is no IsFree filter, so charged
    ''' and free lines of the same item are added together: lines of 5 and 7 give 12.
    ''' </summary>
    Public Function GetQtyFromTransacDetail(ByVal iDocNo As String, ByVal iDocType As String, ByVal iItemCode As String) As Integer

        Dim myResult As Object

        Dim myQty As Integer

        Try
            SQL = "SELECT Sum(Qty) SumQty FROM Transac_Detail WHERE DocNo = " & CSQ(iDocNo) & " And TransacType = " & CSQ(iDocType) & " And ItemCode = " & CSQ(iItemCode)

            myResult = Execute_Scalar_Integer(False)

            ' SUM over no matching rows yields NULL, which is turned into 0 here.
            If IsDBNull(myResult) Then
                myQty = 0
            Else
                myQty = Convert.ToInt32(myResult)
            End If

        Catch ex As Exception
            ' myQty keeps its default 0 when the query fails, so a failure and an item absent from
            ' the document both return 0.
            MessageBox.Show("Could Not read TransacDetail data!" & vbNewLine & ex.Message(), "GetQtyFromTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return myQty

    End Function

    ''' <summary>
    ''' Reads refund headers, with TransacType fixed to '4', by date range and status. iDocStatus
    ''' goes through CSQ as one value rather than through QuotedInList, so it is matched as a single
    ''' status even though it sits inside IN. Only the key, sales, van, customer and status columns
    ''' are returned.
    ''' </summary>
    Public Function GetRefundHeaderByDateByStatus(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet

        Try
            SQL = "SELECT DocNo, TransacType, DocDate"
            SQL &= ", SalesNo, VanNo, CustNo, DocStatus"
            SQL &= " FROM Transac_Header"
            SQL &= " WHERE TransacType = '4'"
            SQL &= " AND (DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            SQL &= " AND DocStatus In (" & CSQ(iDocStatus) & ")"
            If iModifiedOnly Then
                SQL &= " AND (Export = 0 Or Export IS NULL)"
            End If
            SQL &= " ORDER BY DocNo"

            Dim myDataSet As New DataSet
            Call Fill_DataSet(myDataSet, "RefundHeader")

            Return myDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read TransacHeader data  (RefundHeader)!" & vbNewLine & ex.Message(), "GetRefundHeaderByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Turns input such as A, 'B' into the elements A and B, passes each through CSQ and joins them
    ''' back with commas for use inside IN (...). Spaces and single quotes at either end of each
    ''' element are stripped first, so callers may pass codes bare or already quoted without their
    ''' being quoted twice. A Nothing argument makes Split throw, and the exception lands in the
    ''' calling method's Catch.
    ''' </summary>
    Private Function QuotedInList(ByVal iList As String) As String
        Dim parts() As String = iList.Split(","c)
        For i As Integer = 0 To parts.Length - 1
            parts(i) = CSQ(parts(i).Trim().Trim("'"c))
        Next
        Return String.Join(",", parts)
    End Function

    ''' <summary>
    ''' Reads the lines of one refund from RefundDetail. QtyDisplay divides RefundQty by UnitFactor,
    ''' so 24 over 12 gives 2. myBillDisc adds the two average bill discounts, and myNetAmount
    ''' subtracts them from NetAmount: NetAmount 100 with discounts of 5 and 3 gives 8 and 92.
    ''' RefundType is a LEFT join, so lines without a matching refund type stay with a NULL
    ''' RTypeDesc, while the INNER joins to Item and Unit drop unmatched lines.
    ''' </summary>
    Public Function GetReturnDetailByDocNo(ByVal iDocNo As String) As DataSet

        Try
            SQL = "SELECT td.RefundNo, td.Seq, td.ItemCode, i.ItemDesc, td.RefundQty, (td.RefundQty / td.UnitFactor) as QtyDisplay, td.UnitCode, u.UnitName, td.Price, td.Amount, r.RTypeDesc, td.VatAmount, (AvgDiscPerAmt + AvgDiscBaht) AS myBillDisc, (NetAmount - (AvgDiscPerAmt + AvgDiscBaht)) AS myNetAmount FROM RefundDetail td INNER JOIN Item i ON (td.ItemCode = i.ItemCode) INNER JOIN Unit u ON (td.UnitCode = u.UnitCode) LEFT OUTER JOIN RefundType r ON (td.RTypeCode = r.RTypeCode) WHERE td.RefundNo = " & CSQ(iDocNo) & " ORDER BY td.Seq"

            Dim myDataSet As New DataSet

            Call Fill_DataSet(myDataSet, "RefundDetail")

            Return myDataSet
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data (RefundDetail)!" & vbNewLine & ex.Message(), "GetRefundDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return Nothing

        End Try

    End Function

End Class
