' Builds SQL text for the Transac_Header, Transac_Detail, TransMoneyHeader and TransMoneyDetail
' tables and runs it through the inherited Database members. Each method writes Me.cmdText, then
' calls Execute_NonQuery for writes or Fill_DataSet for reads. Because cmdText and recordAffect
' are instance fields shared by every method, each call overwrites the previous statement and
' count. Values are embedded directly in the text, strings through CSQ and numbers through CStr,
' and QuoteInList turns comma lists into IN (...) contents. Every method catches its own failures:
' writes return 0, while GetTransac returns the DataSet it created and the other readers return
' Nothing.
Partial Public Class Transac
    Inherits Database

    ''' <summary>
    ''' Splits a comma list and trims each item. An item already wrapped in single quotes loses
    ''' those quotes and has doubled quotes turned back into single ones, so every item reaches CSQ
    ''' in bare form. Example: "A, 'B'" gives the items A and B, each passed through CSQ and joined
    ''' with ", ". The item 'it''s' becomes it's. Split ignores quoting, so a comma inside a quoted
    ''' item still splits it.
    ''' </summary>
    Private Function QuoteInList(ByVal iList As String) As String
        Dim parts() As String = iList.Split(","c)
        For i As Integer = 0 To parts.Length - 1
            Dim item As String = parts(i).Trim()
            ' The length check stops a lone ' item from reaching Substring(1, -1), which would
            ' throw. Such an item goes to CSQ unchanged.
            If item.Length >= 2 AndAlso item.StartsWith("'") AndAlso item.EndsWith("'") Then
                item = item.Substring(1, item.Length - 2).Replace("''", "'")
            End If
            parts(i) = CSQ(item)
        Next
        Return String.Join(", ", parts)
    End Function

    ''' <summary>
    ''' Inserts one detail line from every field of record. Unlike the other writes it shows no
    ''' dialog. On failure it returns 0 and puts the item code and the exception message in _ERR.
    ''' _ERR is not cleared on success, so callers should check the return value before reading it.
    ''' </summary>
    Public Function AddTransacDetail_Import(ByVal record As TransacDetailType) As Int16
        Try
            ' The VALUES list must match this column list position by position, so a new column
            ' needs its value at the same place. Text columns go through CSQ, and so does
            ' CurrentStock; the other numeric columns go through CStr.
            Me.cmdText = "INSERT INTO Transac_Detail(DocNo, TransacType, Seq, ItemCode, IsFree, PackSize" & _
                ", Qty, UnitCode, UnitFactor, RefQty, RefUnitCode, RefUnitFactor, Cost, Price, Amount" & _
                ", ItemDisc, DiscLevel1, DiscLevel2, DiscLevel3, ItemDiscPerAmt, ItemDiscBaht" & _
            ", AvgGroupDisc, AvgCustDisc, AvgShopTypeDisc, AvgDiscPer, AvgDiscBaht, NetAmount" & _
                ", VatAmount, FreeBy, RTypeCode, InvNumber, InvDate, Selected, TranNote, WhsCode" & _
                ", KeyInQty, SuggestQty, RequisVolume, CurrentStock, CurrentStockVolume, TotalVolume " & _
                ", RequisWeight, CurrentStockWeight, TotalWeight ) VALUES(" & _
                CSQ(record.DocNo) & ", " & _
                CSQ(record.TransacType) & ", " & _
                CStr(record.Seq) & ", " & _
                CSQ(record.ItemCode) & ", " & _
                CStr(record.IsFree) & ", " & _
                CStr(record.PackSize) & ", " & _
                CStr(record.Qty) & ", " & _
                CSQ(record.UnitCode) & ", " & _
                CStr(record.UnitFactor) & ", " & _
                CStr(record.RefQty) & ", " & _
                CSQ(record.RefUnitCode) & ", " & _
                CStr(record.RefUnitFactor) & ", " & _
                CStr(record.Cost) & ", " & _
                CStr(record.Price) & ", " & _
                CStr(record.Amount) & ", " & _
                CStr(record.ItemDisc) & ", " & _
                CStr(record.DiscLevel1) & ", " & _
                CStr(record.DiscLevel2) & ", " & _
                CStr(record.DiscLevel3) & ", " & _
                CStr(record.ItemDiscPerAmt) & ", " & _
                CStr(record.ItemDiscBaht) & ", " & _
                CStr(record.AvgGroupDisc) & ", " & _
                CStr(record.AvgCustDisc) & ", " & _
                CStr(record.AvgShopTypeDisc) & ", " & _
                CStr(record.AvgDiscPer) & ", " & _
                CStr(record.AvgDiscBaht) & ", " & _
                CStr(record.NetAmount) & ", " & _
                CStr(record.VatAmount) & ", " & _
                CSQ(record.FreeBy) & ", " & _
                CSQ(record.RTypeCode) & ", " & _
                CSQ(record.InvNumber) & ", " & _
                CSQ(record.InvDate) & ", " & _
                CStr(record.Selected) & ", " & _
                CSQ(record.TranNote) & ", " & _
                CSQ(record.WhsCode) & ", " & _
                CStr(record.KeyInQty) & ", " & _
                CStr(record.SuggestQty) & ", " & _
                CStr(record.RequisVolume) & ", " & _
                CSQ(record.CurrentStock) & ", " & _
                CStr(record.CurrentStockVolume) & ", " & _
                CStr(record.TotalVolume) & ", " & _
                CStr(record.RequisWeight) & ", " & _
                CStr(record.CurrentStockWeight) & ", " & _
                CStr(record.TotalWeight) & ")"

            Me.recordAffect = Me.Execute_NonQuery()
        Catch e As Exception
            'log this error
            Me._ERR = CSQ(record.ItemCode) & " : " & e.Message
            Me.recordAffect = 0
        End Try

        Return Me.recordAffect
    End Function

    ''' <summary>
    ''' Finds one detail line by the five-part key DocNo, TransacType, Seq, ItemCode and IsFree,
    ''' then rewrites its quantity, price, discount, VAT, invoice, note, warehouse and volume
    ''' fields. The key columns, the unit codes and factors, and the weight columns written by the
    ''' import insert stay unchanged. Changing any of those needs a delete and a new insert. Returns
    ''' the number of rows updated, which is 0 when nothing matched or on error.
    ''' </summary>
    Public Function EditTransacDetail(ByVal record As TransacDetailType) As Int16

        Try
            Me.cmdText = "UPDATE Transac_Detail SET PackSize = " & CStr(record.PackSize) & ", Qty = " & CStr(record.Qty) _
                & ", RefQty = " & CStr(record.RefQty) & ", Cost = " & CStr(record.Cost) _
                & ", Price = " & CStr(record.Price) & ", Amount = " & CStr(record.Amount) _
                & ", ItemDisc = " & CStr(record.ItemDisc) _
                & ", DiscLevel1 = " & CStr(record.DiscLevel1) & ", DiscLevel2 = " & CStr(record.DiscLevel2) _
                & ", DiscLevel3 = " & CStr(record.DiscLevel3) & ", ItemDiscPerAmt = " & CStr(record.ItemDiscPerAmt) _
                & ", ItemDiscBaht = " & CStr(record.ItemDiscBaht) & ", AvgGroupDisc = " & CStr(record.AvgGroupDisc) _
                & ", AvgCustDisc = " & CStr(record.AvgCustDisc) & ", AvgShopTypeDisc = " & CStr(record.AvgShopTypeDisc) _
                & ", AvgDiscPer = " & CStr(record.AvgDiscPer) & ", AvgDiscBaht = " & CStr(record.AvgDiscBaht) _
                & ", NetAmount = " & CStr(record.NetAmount) & ", VatAmount = " & CStr(record.VatAmount) _
                & ", FreeBy = " & CSQ(record.FreeBy) & ", RTypeCode = " & CSQ(record.RTypeCode) _
                & ", InvNumber = " & CSQ(record.InvNumber) & ", InvDate = " & CSQ(record.InvDate) _
                & ", Selected = " & CStr(record.Selected) & ", TranNote = " & CSQ(record.TranNote) _
                & ", WhsCode = " & CSQ(record.WhsCode) & ", KeyinQty = " & CStr(record.KeyInQty) _
                & ", SuggestQty = " & CStr(record.SuggestQty) & ", RequisVolume = " & CStr(record.RequisVolume) _
                & ", CurrentStock = " & CSQ(record.CurrentStock) _
                & ", CurrentStockVolume = " & CStr(record.CurrentStockVolume) & ", TotalVolume = " & CStr(record.TotalVolume) _
                & " WHERE DocNo = " & CSQ(record.DocNo) & " AND TransacType = " & CSQ(record.TransacType) _
                & " AND Seq = " & CStr(record.Seq) & " AND ItemCode = " & CSQ(record.ItemCode) _
                & " AND IsFree = " & CStr(record.IsFree)

            Me.recordAffect = Me.Execute_NonQuery()
        Catch e As Exception
            Me.recordAffect = 0
            MessageBox.Show("Could not edit record to Transac_Detail!" & vbCrLf & e.Message, "EditTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

        Return Me.recordAffect
    End Function

    ''' <summary>
    ''' Removes every line of one document for the given type, whatever its Seq. A log entry is
    ''' written only when at least one row was deleted. Save_Log receives Me.cmdText, which at that
    ''' point still holds this DELETE statement. Running any other query before the log call would
    ''' record the wrong text.
    ''' </summary>
    Public Function DeleteTransacDetail(ByVal iDocNo As String, ByVal iTransacType As String) As Int16

        'Delete Transac_Detail
        Try
            Me.cmdText = "DELETE FROM Transac_Detail WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iTransacType)
            Me.recordAffect = Me.Execute_NonQuery()

            If Me.recordAffect >= 1 Then
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.cmdText, 0, 0, 0, 1, 0)
            End If
        Catch e As Exception
            Me.recordAffect = 0
            MessageBox.Show("Could not delete record out of Transac_Detail!" & vbCrLf & e.Message, "DeleteTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

        Return Me.recordAffect
    End Function

    ''' <summary>
    ''' Removes a single line using the same five-part key as EditTransacDetail. Unlike the
    ''' whole-document overload, it writes no log entry. Returns the number of rows removed, which
    ''' is 0 when no row matched or the delete failed.
    ''' </summary>
    Public Function DeleteTransacDetail(ByVal iDocNo As String, ByVal iTransacType As String, ByVal iSeq As Int16, ByVal iItemCode As String, ByVal iIsFree As Int16) As Int16
        'Delete Transac_Detail
        Try
            Me.cmdText = "DELETE FROM Transac_Detail"
            Me.cmdText &= " WHERE DocNo = " & CSQ(iDocNo)
            Me.cmdText &= " AND TransacType = " & CSQ(iTransacType)
            Me.cmdText &= " AND Seq = " & CStr(iSeq)
            Me.cmdText &= " AND ItemCode = " & CSQ(iItemCode)
            Me.cmdText &= " AND IsFree = " & CStr(iIsFree)
            Me.recordAffect = Me.Execute_NonQuery()
        Catch e As Exception
            Me.recordAffect = 0
            MessageBox.Show("Could not delete record out of Transac_Detail!" & vbCrLf & e.Message, "DeleteTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

        Return Me.recordAffect
    End Function

    ''' <summary>
    ''' Lists the detail rows of one item on one van for periods after iPeriod, skipping documents
    ''' with status C. Left([DocDate],7) keeps the first seven characters of DocDate, and the &gt;
    ''' compares them as text. iPeriod must therefore use the same zero-padded layout for the
    ''' ordering to hold. After an error the DataSet is still returned, possibly without a Transac
    ''' table.
    ''' </summary>
    Public Function GetTransac(ByVal iPeriod As String, ByVal iVanNo As String, ByVal iItemCode As String) As DataSet
        Dim ds As New DataSet

        Try
            'Transac_Header
            Me.cmdText = "SELECT Transac_Header.DocDate, Transac_Header.VanNo, Transac_Detail.ItemCode" & _
                ", Left([DocDate],7) AS DocPeriod, Transac_Detail.TransacType" & _
                ", Transac_Header.DocNo, Transac_Detail.RTypeCode, Transac_Detail.Cost, Transac_Detail.Qty"
            Me.cmdText &= " FROM Transac_Header"
            Me.cmdText &= " INNER JOIN Transac_Detail ON (Transac_Header.TransacType = Transac_Detail.TransacType) AND (Transac_Header.DocNo = Transac_Detail.DocNo)"
            Me.cmdText &= " WHERE Transac_Header.VanNo = " & CSQ(iVanNo)
            Me.cmdText &= " AND Transac_Detail.ItemCode = " & CSQ(iItemCode)
            ' Example: if iPeriod equals a document's first seven DocDate characters, the document
            ' is excluded. Only strictly greater keys pass.
            Me.cmdText &= " AND Left([DocDate],7)> " & CSQ(iPeriod)
            Me.cmdText &= " AND Transac_Header.DocStatus <> 'C'"
            Me.cmdText &= " ORDER BY Transac_Header.DocDate, Transac_Header.VanNo, Transac_Detail.ItemCode, Transac_Detail.TransacType, Transac_Header.DocNo"

            Call Me.Fill_DataSet(ds, "Transac")
        Catch e As Exception
            MessageBox.Show("Could not read Transac data!" & vbCrLf & e.Message, "GetTransac", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Reads headers of one type whose DocDate lies between iFromDate and iToDate, ends included,
    ''' and whose status is in the comma list iDocStatus. When iModifiedOnly is True, only rows with
    ''' Export 0 or NULL are kept. Returns Nothing on error, so callers must test the result. The
    ''' table is named SalesOrderHeader whatever the type.
    ''' </summary>
    Public Function GetTransacHeaderByDateByStatus(ByVal iDocType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet

        Try
            'Transac_Header
            Me.cmdText = "SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            Me.cmdText &= ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            Me.cmdText &= ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            Me.cmdText &= ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            Me.cmdText &= ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            Me.cmdText &= ", Latitude, Longtitude, SatelliteTime, ShipAddr"
            Me.cmdText &= " FROM Transac_Header"
            Me.cmdText &= " WHERE TransacType = " & CSQ(iDocType)
            Me.cmdText &= " AND (DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            ' QuoteInList lets iDocStatus be given as A,B or as 'A','B'; both produce the same IN
            ' list.
            Me.cmdText &= " AND DocStatus In (" & QuoteInList(iDocStatus) & ")"

            If iModifiedOnly = True Then
                Me.cmdText &= " AND (Export = 0 Or Export IS NULL)"
            End If
            Me.cmdText &= " ORDER BY DocNo"

            Dim dsSalesOrderHeader As DataSet = New DataSet
            Call Me.Fill_DataSet(dsSalesOrderHeader, "SalesOrderHeader")

            Return dsSalesOrderHeader
        Catch e As Exception
            MessageBox.Show("Could not read TransacHeader data!" & vbCrLf & e.Message, "GetTransacHeaderByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same shape as GetTransacHeaderByDateByStatus, plus OrderType. iDocType is a comma-separated
    ''' list of transaction types, and iDocStatus may be a comma list too.
    ''' </summary>
    Public Function GetTransacHeaderByDateByStatus11111(ByVal iDocType As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet

        Try
            'Transac_Header
            Me.cmdText = "SELECT DocNo, TransacType, DocDate, DocTime, ShipDate"
            Me.cmdText &= ", SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate"
            Me.cmdText &= ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht"
            Me.cmdText &= ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note"
            Me.cmdText &= ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt"
            Me.cmdText &= ", Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType"
            Me.cmdText &= " FROM Transac_Header"
            Me.cmdText &= " WHERE (DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            ' Both lists go through QuoteInList, so a single type works the same as a one-item
            ' list.
            Me.cmdText &= " AND TransacType In (" & QuoteInList(iDocType) & ")"
            Me.cmdText &= " AND DocStatus In (" & QuoteInList(iDocStatus) & ")"
            If iModifiedOnly = True Then
                Me.cmdText &= " AND (Export = 0 Or Export IS NULL)"
            End If
            Me.cmdText &= " ORDER BY DocNo"

            Dim dsSalesOrderHeader As DataSet = New DataSet
            Call Me.Fill_DataSet(dsSalesOrderHeader, "SalesOrderHeader")

            Return dsSalesOrderHeader
        Catch e As Exception
            MessageBox.Show("Could not read TransacHeader data!" & vbCrLf & e.Message, "GetTransacHeaderByDateByStatus11111", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads TransMoneyHeader rows by inclusive date range, with the same optional Export filter.
    ''' iDocStatus is compared with = as one value and does not pass through QuoteInList. A comma
    ''' list therefore matches only a status equal to the whole string. The result table is still
    ''' named SalesOrderHeader, and the method returns Nothing on error.
    ''' </summary>
    Public Function GetTransacHeaderByDateByStatus2(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet

        Try
            Me.cmdText = "SELECT DocNo, DocDate, SalesNo, TransferNo, TransferDate, BankCode, NetTotal, TransferTotal, DocStatus"
            Me.cmdText &= " FROM TransMoneyHeader"
            Me.cmdText &= " WHERE DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate)
            Me.cmdText &= " AND DocStatus = " & CSQ(iDocStatus)
            If iModifiedOnly = True Then
                Me.cmdText &= " AND (Export = 0 Or Export IS NULL)"
            End If
            Me.cmdText &= " ORDER BY DocNo"

            Dim dsSalesOrderHeader As DataSet = New DataSet
            Call Me.Fill_DataSet(dsSalesOrderHeader, "SalesOrderHeader")

            Return dsSalesOrderHeader
        Catch e As Exception
            MessageBox.Show("Could not read TransMoneyHeader data!" & vbCrLf & e.Message, "GetTransacHeaderByDateByStatus2", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fetches the lines of one TransMoneyDetail document in Seq order into a table named
    ''' TransMoneyDetail. Returns Nothing on error.
    ''' </summary>
    Public Function GetTransacDetailByDocNo_5(ByVal iDocNo As String) As DataSet

        Try
            Me.cmdText = "SELECT d.DocNo, d.Seq, d.InvNo, d.InvDate, d.NetAmt, d.TransferAmt"
            Me.cmdText &= " FROM TransMoneyDetail d"
            Me.cmdText &= " WHERE d.DocNo = " & CSQ(iDocNo)
            Me.cmdText &= " ORDER BY d.Seq"

            Dim ds As New DataSet
            Me.Fill_DataSet(ds, "TransMoneyDetail")
            Return ds
        Catch e As Exception
            MessageBox.Show("Could not read TransMoneyDetail data!" & vbCrLf & e.Message, "GetTransacDetailByDocNo_5", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the full header of one document, identified by number and type, in the table
    ''' TransacHeader. It adds a DocDateDisplay column in day/month/year form.
    ''' </summary>
    Public Function GetTransacHeaderByDocNo(ByVal iDocNo As String, ByVal iDocType As String) As DataSet

        Try
            Me.cmdText = "SELECT DocNo, TransacType, DocDate"

            ' For MySQL ODBC, characters 9-10, 6-7 and 1-4 of DocDate are joined with slashes.
            ' This assumes DocDate is text in yyyy-mm-dd layout, which becomes dd/mm/yyyy. Every
            ' other driver name gets SQL Server's CONVERT style 103, which also gives dd/mm/yyyy.
            ' A new driver therefore falls into the SQL Server branch.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    Me.cmdText &= " ,concat(substring(DocDate,9,2) ,'/' , substring(DocDate,6,2) ,'/', substring(DocDate,1,4)) AS DocDateDisplay"
                Case Else
                    'Microsoft SQL Server
                    Me.cmdText &= " ,CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DocDateDisplay"
            End Select

            Me.cmdText &= ", DocTime, ShipDate, SalesNo, VanNo, CustNo, RefNo, RefDate, PriceListNo, VatType, VisitDate" _
                & ", TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht" _
                & ", TotalAfterDisc, VatTotal, NetTotal, DocStatus, Note" _
                & ", OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt" _
                & ", Latitude, Longtitude, SatelliteTime, ShipAddr, UpdateStk, Date1, Date2, OneDay" _
                & ", TotalRequisVolume, TotalCurrentStockVolume, TotalVolume" _
                & ", TotalRequisWeight, TotalCurrentStockWeight, GrandTotalWeight" _
                & ", Approved, FromVanNo,Export,BranchCode,CompanyID,TotalCoupon,TotalUseDisc, RefInvNo, RefInvDate  FROM Transac_Header" _
                & " WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iDocType)

            Dim dsTransacHeader As DataSet = New DataSet
            Call Me.Fill_DataSet(dsTransacHeader, "TransacHeader")

            Return dsTransacHeader
        Catch e As Exception
            MessageBox.Show(e.Message, "GetTransacHeaderByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads every line of one document in Seq order, adding the item description from Item and the
    ''' unit name from Unit. Both joins are INNER JOINs. A line whose ItemCode has no Item row, or
    ''' whose UnitCode has no Unit row, is left out of the result. The result can therefore hold
    ''' fewer rows than the whole-document DeleteTransacDetail would remove.
    ''' </summary>
    Public Function GetTransacDetailByDocNo(ByVal iDocNo As String, ByVal iDocType As String) As DataSet

        Try
            Me.cmdText = "SELECT td.DocNo, td.TransacType, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree" _
                & ", td.PackSize, td.Qty, td.UnitCode, td.UnitFactor, u.UnitName, td.RefQty, td.RefUnitCode" _
                & ", td.RefUnitFactor, td.Cost, td.Price, td.Amount, td.ItemDisc, td.DiscLevel1, td.DiscLevel2" _
                & ", td.DiscLevel3, td.ItemDiscPerAmt, td.ItemDiscBaht, td.GroupDiscLevel1, td.GroupDiscLevel2" _
                & ", td.GroupDiscLevel3, td.GroupDiscPerAmt, td.GroupDiscBaht, td.AvgGroupDisc, td.AvgCustDisc" _
                & ", td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht, td.NetAmount, td.VatAmount, td.FreeBy" _
                & ", td.RTypeCode, td.InvNumber, td.InvDate, td.FlagFree, td.FreeByPromType, td.FreeByPromNo" _
                & ", td.FreeByPromCode, td.GLAccount, td.Selected, td.TranNote, td.WhsCode, td.KeyInQty" _
                & ", td.SuggestQty, td.RequisVolume, td.CurrentStock, td.CurrentStockVolume, td.TotalVolume" _
                & ", td.RequisWeight, td.CurrentStockWeight, td.TotalWeight" _
                & " FROM Transac_Detail td" _
                & " INNER JOIN Item i ON td.ItemCode = i.ItemCode" _
                & " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" _
                & " WHERE td.DocNo = " & CSQ(iDocNo) & " AND td.TransacType = " & CSQ(iDocType) _
                & " ORDER BY td.Seq"

            Dim dsTransacDetail As DataSet = New DataSet
            Call Me.Fill_DataSet(dsTransacDetail, "TransacDetail")

            Return dsTransacDetail
        Catch e As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & e.Message, "GetTransacDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a shorter line list for one document: key, item, free flag, description and
    ''' quantities. UnitName comes from the Item row, not from the Unit table. Only the Item join
    ''' applies, so lines with unknown items are dropped but unit codes are not checked. The table
    ''' is named SalesOrderDetail.
    ''' </summary>
    Public Function GetTransacDetailByDocNo_2(ByVal iDocNo As String, ByVal iDocType As String) As DataSet

        Try
            Me.cmdText = "SELECT d.DocNo, d.Seq, d.ItemCode, d.IsFree, i.ItemDesc, i.UnitName"
            Me.cmdText &= ", d.PackSize, d.Qty, d.RefQty"
            Me.cmdText &= " FROM Transac_Detail d"
            Me.cmdText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
            Me.cmdText &= " WHERE d.DocNo = " & CSQ(iDocNo)
            Me.cmdText &= " AND d.TransacType = " & CSQ(iDocType)
            Me.cmdText &= " ORDER BY d.Seq"

            Dim ds As New DataSet
            Me.Fill_DataSet(ds, "SalesOrderDetail")
            Return ds
        Catch e As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & e.Message, "GetTransacDetailByDocNo_2", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return Nothing
        End Try
    End Function

End Class
