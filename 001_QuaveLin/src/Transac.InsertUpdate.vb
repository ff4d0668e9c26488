' Writes transaction headers and detail lines to Transac_Header and Transac_Detail, and reads
' order, receipt and detail rows into DataTables and DataSets for display. Each method first
' builds its SQL statement as text in mSql. It then calls Execute_NonQuery, Fill_DataTable or
' Fill_DataSet, none of which is handed the SQL, so mSql must be set before the call. The write
' methods share the recordAffect and succeeded fields with the rest of the class, log the
' statement through Save_Log only when rows changed, and show exceptions in a message box instead
' of rethrowing them. Header and detail rows are linked by the DocNo and TransacType pair, which
' the update and the delete use as their key.
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports QuaveLin.Database


Partial Public Class Transac : Inherits Database
    ''' <summary>
    ''' Private alias for sSqlCmdText, a field not declared in this class. Setting mSql is how each
    ''' method hands its statement to the execute and fill calls, which take no SQL argument.
    ''' </summary>
    Private Property mSql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Insert_TransacHeader"
    ''' <summary>
    ''' Adds one header row built from the record and returns True only when the database reports at
    ''' least one row inserted. A failed insert returns False, and so does an exception after its
    ''' message box is shown, so callers only need to check the Boolean.
    ''' </summary>
    Friend Function Insert_TransacHeader(ByVal iHeaderRecord As TransacHeaderType) As Boolean
        Try

            ' DocTime comes from LANRERO.CurrentTime rather than from the record, and CreatedDate
            ' and Document_Modified are both set by the database's NOW(). The record's own DocTime
            ' and creation values are therefore ignored. Text fields go through CSQ, while numeric
            ' and flag fields are written bare through CType to String. The column list and the
            ' value list must stay in the same order and have the same count.
            mSql = " INSERT INTO Transac_Header" & _
                "(DocNo,TransacType,TransacNo,DocDate,DocTime,ShipDate,SalesNo,VanNo,CustNo,RefNo,RefDate,PriceListNo,VatType,VisitDate " & _
                ",TotalBeforeDisc,CustDisc,ShopTypeDisc,DiscPer,DiscPerAmt,DiscBaht,TotalAfterDisc,VatTotal,NetTotal,DocStatus " & _
                ",Note,OverCredit,CreditLimit,CreditBalance,SumNetTotal,OverCreditAmt,Latitude,Longtitude,SatelliteTime,ShipAddr,OrderType " & _
                ",TotalPoint,UpdateStk,Date1,Date2,OneDay,DirectShip,BranchNo " & _
                ",TotalRequisVolume,TotalCurrentStockVolume,TotalVolume,Export,EndPeriod,TotalRequisWeight,TotalCurrentStockWeight,GrandTotalWeight " & _
                ",TotalCoupon,CompanyID,BranchCode " & _
                ",Approved ,FromVanNo " & _
                ",CreatedDate,Document_Modified,Flag1 ,RefInvNo, RefInvDate  ,DiscComboSet ,IsTemporary ,UniversalDateTime, TimeZone" & _
                ") VALUES( " & _
                CSQ(iHeaderRecord.DocNo) & "," & _
                CSQ(iHeaderRecord.TransacType) & "," & _
                CSQ(iHeaderRecord.TransacNo) & "," & _
                CSQ(iHeaderRecord.DocDate) & "," & _
                CSQ(LANRERO.CurrentTime) & "," & _
                CSQ(iHeaderRecord.ShipDate) & "," & _
                CSQ(iHeaderRecord.SalesNo) & "," & _
                CSQ(iHeaderRecord.VanNo) & "," & _
                CSQ(iHeaderRecord.CustNo) & "," & _
                CSQ(iHeaderRecord.RefNo) & "," & _
                CSQ(iHeaderRecord.RefDate) & "," & _
                CSQ(iHeaderRecord.PriceListNo) & "," & _
                CSQ(iHeaderRecord.VatType) & "," & _
                CSQ(iHeaderRecord.VisitDate) & "," & _
                CType(iHeaderRecord.TotalBeforeDisc, String) & "," & _
                CType(iHeaderRecord.CustDisc, String) & "," & _
                CType(iHeaderRecord.ShopTypeDisc, String) & "," & _
                CType(iHeaderRecord.DiscPer, String) & "," & _
                CType(iHeaderRecord.DiscPerAmt, String) & "," & _
                CType(iHeaderRecord.DiscBaht, String) & "," & _
                CType(iHeaderRecord.TotalAfterDisc, String) & "," & _
                CType(iHeaderRecord.VatTotal, String) & "," & _
                CType(iHeaderRecord.NetTotal, String) & "," & _
                CSQ(iHeaderRecord.DocStatus) & "," & _
                CSQ(iHeaderRecord.Note) & "," & _
                CType(iHeaderRecord.OverCredit, String) & "," & _
                CType(iHeaderRecord.CreditLimit, String) & "," & _
                CType(iHeaderRecord.CreditBalance, String) & "," & _
                CType(iHeaderRecord.SumNetTotal, String) & "," & _
                CType(iHeaderRecord.OverCreditAmt, String) & "," & _
                CSQ(iHeaderRecord.Latitude) & "," & _
                CSQ(iHeaderRecord.Longtitude) & "," & _
                CSQ(iHeaderRecord.SatelliteTime) & "," & _
                CSQ(iHeaderRecord.ShipAddr) & "," & _
                CSQ(iHeaderRecord.OrderType) & "," & _
                CType(iHeaderRecord.TotalPoint, String) & "," & _
                CType(iHeaderRecord.UpdateStk, String) & "," & _
                CSQ(iHeaderRecord.Date1) & "," & _
                CSQ(iHeaderRecord.Date2) & "," & _
                CType(iHeaderRecord.OneDay, String) & "," & _
                CType(iHeaderRecord.DirectShip, String) & "," & _
                CSQ(iHeaderRecord.BranchNo) & "," & _
                CType(iHeaderRecord.TotalRequisVolume, String) & "," & _
                CType(iHeaderRecord.TotalCurrentStockVolume, String) & "," & _
                CType(iHeaderRecord.TotalVolume, String) & "," & _
                CType(iHeaderRecord.Export, String) & "," & _
                CType(iHeaderRecord.EndPeriod, String) & "," & _
                CType(iHeaderRecord.TotalRequisWeight, String) & "," & _
                CType(iHeaderRecord.TotalCurrentStockWeight, String) & "," & _
                CType(iHeaderRecord.GrandTotalWeight, String) & "," & _
                CType(iHeaderRecord.TotalCoupon, String) & "," & _
                CSQ(iHeaderRecord.CompanyID) & "," & _
                CSQ(iHeaderRecord.BranchCode) & "," & _
                CType(iHeaderRecord.Approved, String) & "," & _
                CSQ(iHeaderRecord.FromVanNo) & "," & _
                "NOW(), NOW()," & _
                CSQ(iHeaderRecord.Flag1) & "," & _
                CSQ(iHeaderRecord.RefInvNo) & "," & _
                CSQ(iHeaderRecord.RefInvDate) & "," & _
                CType(iHeaderRecord.DiscComboSet, String) & "," & _
                CType(iHeaderRecord.IsTemporary, String) & "," & _
                CSQ(iHeaderRecord.UniversalDateTime) & "," & _
                CSQ(iHeaderRecord.TimeZone) & _
                ")"

            ' Execute_NonQuery is called with True here, while the update, detail insert and
            ' delete pass False.
            recordAffect = Execute_NonQuery(True)

            If recordAffect > 0 Then
                succeeded = True
                ' Save_Log takes the same statement text that was executed. Its fifth argument is
                ' 1 for inserts, the sixth for updates and the seventh for deletes, so the
                ' position of the 1 marks the kind of change being logged.
                Save_Log(LANRERO.CurrentTask, "", mSql, 0, 1, 0, 0, 0)
            Else
                ' Zero rows inserted is treated as failure, and nothing is logged.
                succeeded = False
            End If

        Catch ex As Exception
            succeeded = False
            ' The exception is not rethrown. The user sees the message, and the caller sees only
            ' the False return.
            MessageBox.Show(ex.Message, "Insert_TransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
#End Region

#Region "Update_TransacHeader"
    ''' <summary>
    ''' Rewrites the header whose DocNo and TransacType match the record. If no header matches, zero
    ''' rows are affected and the result is False, with nothing logged and no error shown.
    ''' </summary>
    Friend Function Update_TransacHeader(ByVal iHeaderRecord As TransacHeaderType) As Boolean
        Try

            ' Every update resets ApprovedDate to NULL and stamps Document_Modified and
            ' ModifiedDate with NOW(). It also refreshes DocTime from LANRERO.CurrentTime. Flag1,
            ' IsTemporary and CreatedDate are not in the SET list, so they keep the values written
            ' by Insert_TransacHeader. DocNo and TransacType appear only in the WHERE clause, so
            ' the key of a document cannot be changed through this method.
            mSql = " UPDATE Transac_Header SET " & _
                    "DocDate = " & CSQ(iHeaderRecord.DocDate) & "," & _
                    "DocTime = " & CSQ(LANRERO.CurrentTime) & "," & _
                    "ShipDate = " & CSQ(iHeaderRecord.ShipDate) & "," & _
                    "SalesNo = " & CSQ(iHeaderRecord.SalesNo) & "," & _
                    "VanNo = " & CSQ(iHeaderRecord.VanNo) & "," & _
                    "CustNo = " & CSQ(iHeaderRecord.CustNo) & "," & _
                    "RefNo = " & CSQ(iHeaderRecord.RefNo) & "," & _
                    "RefDate = " & CSQ(iHeaderRecord.RefDate) & "," & _
                    "PriceListNo = " & CSQ(iHeaderRecord.PriceListNo) & "," & _
                    "VatType = " & CSQ(iHeaderRecord.VatType) & "," & _
                    "VisitDate = " & CSQ(iHeaderRecord.VisitDate) & "," & _
                    "TotalBeforeDisc = " & CType(iHeaderRecord.TotalBeforeDisc, String) & "," & _
                    "CustDisc = " & CType(iHeaderRecord.CustDisc, String) & "," & _
                    "ShopTypeDisc = " & CType(iHeaderRecord.ShopTypeDisc, String) & "," & _
                    "DiscPer = " & CType(iHeaderRecord.DiscPer, String) & "," & _
                    "DiscPerAmt = " & CType(iHeaderRecord.DiscPerAmt, String) & "," & _
                    "DiscBaht = " & CType(iHeaderRecord.DiscBaht, String) & "," & _
                    "TotalAfterDisc = " & CType(iHeaderRecord.TotalAfterDisc, String) & "," & _
                    "VatTotal = " & CType(iHeaderRecord.VatTotal, String) & "," & _
                    "NetTotal = " & CType(iHeaderRecord.NetTotal, String) & "," & _
                    "DocStatus = " & CSQ(iHeaderRecord.DocStatus) & "," & _
                    "Note = " & CSQ(iHeaderRecord.Note) & "," & _
                    "OverCredit = " & CType(iHeaderRecord.OverCredit, String) & "," & _
                    "CreditLimit = " & CType(iHeaderRecord.CreditLimit, String) & "," & _
                    "CreditBalance = " & CType(iHeaderRecord.CreditBalance, String) & "," & _
                    "SumNetTotal = " & CType(iHeaderRecord.SumNetTotal, String) & "," & _
                    "OverCreditAmt = " & CType(iHeaderRecord.OverCreditAmt, String) & "," & _
                    "Latitude = " & CSQ(iHeaderRecord.Latitude) & "," & _
                    "Longtitude = " & CSQ(iHeaderRecord.Longtitude) & "," & _
                    "SatelliteTime = " & CSQ(iHeaderRecord.SatelliteTime) & "," & _
                    "ShipAddr = " & CSQ(iHeaderRecord.ShipAddr) & "," & _
                    "OrderType = " & CSQ(iHeaderRecord.OrderType) & "," & _
                    "TotalPoint = " & CType(iHeaderRecord.TotalPoint, String) & "," & _
                    "UpdateStk = " & CType(iHeaderRecord.UpdateStk, String) & "," & _
                    "Date1 = " & CSQ(iHeaderRecord.Date1) & "," & _
                    "Date2 = " & CSQ(iHeaderRecord.Date2) & "," & _
                    "OneDay = " & CType(iHeaderRecord.OneDay, String) & "," & _
                    "DirectShip = " & CType(iHeaderRecord.DirectShip, String) & "," & _
                    "BranchNo = " & CSQ(iHeaderRecord.BranchNo) & "," & _
                    "TotalRequisVolume = " & CType(iHeaderRecord.TotalRequisVolume, String) & "," & _
                    "TotalCurrentStockVolume = " & CType(iHeaderRecord.TotalCurrentStockVolume, String) & "," & _
                    "TotalVolume = " & CType(iHeaderRecord.TotalVolume, String) & "," & _
                    "Export = " & CType(iHeaderRecord.Export, String) & "," & _
                    "EndPeriod = " & CType(iHeaderRecord.EndPeriod, String) & "," & _
                    "TotalRequisWeight = " & CType(iHeaderRecord.TotalRequisWeight, String) & "," & _
                    "TotalCurrentStockWeight = " & CType(iHeaderRecord.TotalCurrentStockWeight, String) & "," & _
                    "GrandTotalWeight = " & CType(iHeaderRecord.GrandTotalWeight, String) & "," & _
                    "TotalCoupon = " & CType(iHeaderRecord.TotalCoupon, String) & "," & _
                     "CompanyID = " & CSQ(iHeaderRecord.CompanyID) & "," & _
                     "BranchCode = " & CSQ(iHeaderRecord.BranchCode) & "," & _
                     "Approved = " & CType(iHeaderRecord.Approved, String) & "," & _
                     "FromVanNo = " & CSQ(iHeaderRecord.FromVanNo) & "," & _
                     "Document_Modified = NOW()," & _
                     "ModifiedDate = NOW()," & _
                     "ApprovedDate = NULL," & _
                     "RefInvNo = " & CSQ(iHeaderRecord.RefInvNo) & "," & _
                     "RefInvDate = " & CSQ(iHeaderRecord.RefInvDate) & "," & _
                     "DiscComboSet = " & CType(iHeaderRecord.DiscComboSet, String) & "," & _
                     "UniversalDateTime = " & CSQ(iHeaderRecord.UniversalDateTime) & "," & _
                     "TimeZone = " & CSQ(iHeaderRecord.TimeZone) & "" & _
                    " WHERE DocNo = " & CSQ(iHeaderRecord.DocNo) & " AND TransacType = " & CSQ(iHeaderRecord.TransacType)

            ' The affected count depends on the database driver's reporting. A row rewritten with
            ' identical values may be counted as zero by some drivers, which would then return
            ' False.
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                succeeded = True
                ' Logged with the update flag, the sixth argument, in contrast to the insert flag
                ' used by the header insert.
                Save_Log(LANRERO.CurrentTask, "", mSql, 0, 0, 1, 0, 0)
            Else
                succeeded = False
            End If

        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Update_TransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
#End Region

#Region "Insert_TransacDetail"
    ''' <summary>
    ''' Adds one detail line and returns the affected row count rather than a Boolean: normally 1,
    ''' and 0 after an exception. Unlike the header methods, it does not touch succeeded, so callers
    ''' must test the number.
    ''' </summary>
    Public Function Insert_TransacDetail(ByVal record As TransacDetailType) As Int16
        Try

            ' Columns such as GroupDiscLevel1, FlagFree, FreeByPromNo and GLAccount, which
            ' Select_Detail reads back, are not in this column list. Inserted lines get the table
            ' defaults for them. CurrentStock is written through CSQ, like the text fields, while
            ' the other stock and volume figures are written as bare numbers.
            mSql = " INSERT INTO Transac_Detail" & _
                    "(DocNo, TransacType, Seq, ItemCode, IsFree, PackSize, Qty, UnitCode, UnitFactor, RefQty, RefUnitCode, RefUnitFactor, Cost, Price, Amount, ItemDisc, DiscLevel1, DiscLevel2, DiscLevel3, ItemDiscPerAmt, ItemDiscBaht, AvgGroupDisc, AvgCustDisc, AvgShopTypeDisc, AvgDiscPer, AvgDiscBaht, NetAmount, VatAmount, FreeBy, RTypeCode, InvNumber, InvDate, Selected, TranNote, WhsCode, KeyInQty, SuggestQty, RequisVolume, CurrentStock, CurrentStockVolume, TotalVolume , RequisWeight, CurrentStockWeight, TotalWeight, AdjIncrease " & _
                    ") VALUES(" & _
                    CSQ(record.DocNo) & ", " & _
                    CSQ(record.TransacType) & ", " & _
                    CType(record.Seq, String) & ", " & _
                    CSQ(record.ItemCode) & ", " & _
                    CType(record.IsFree, String) & ", " & _
                    CType(record.PackSize, String) & ", " & _
                    CType(record.Qty, String) & ", " & _
                    CSQ(record.UnitCode) & ", " & _
                    CType(record.UnitFactor, String) & ", " & _
                    CType(record.RefQty, String) & ", " & _
                    CSQ(record.RefUnitCode) & ", " & _
                    CType(record.RefUnitFactor, String) & ", " & _
                    CType(record.Cost, String) & ", " & _
                    CType(record.Price, String) & ", " & _
                    CType(record.Amount, String) & ", " & _
                    CType(record.ItemDisc, String) & ", " & _
                    CType(record.DiscLevel1, String) & ", " & _
                    CType(record.DiscLevel2, String) & ", " & _
                    CType(record.DiscLevel3, String) & ", " & _
                    CType(record.ItemDiscPerAmt, String) & ", " & _
                    CType(record.ItemDiscBaht, String) & ", " & _
                    CType(record.AvgGroupDisc, String) & ", " & _
                    CType(record.AvgCustDisc, String) & ", " & _
                    CType(record.AvgShopTypeDisc, String) & ", " & _
                    CType(record.AvgDiscPer, String) & ", " & _
                    CType(record.AvgDiscBaht, String) & ", " & _
                    CType(record.NetAmount, String) & ", " & _
                    CType(record.VatAmount, String) & ", " & _
                    CSQ(record.FreeBy) & ", " & _
                    CSQ(record.RTypeCode) & ", " & _
                    CSQ(record.InvNumber) & ", " & _
                    CSQ(record.InvDate) & ", " & _
                    CType(record.Selected, String) & ", " & _
                    CSQ(record.TranNote) & ", " & _
                    CSQ(record.WhsCode) & ", " & _
                    CType(record.KeyInQty, String) & ", " & _
                    CType(record.SuggestQty, String) & ", " & _
                    CType(record.RequisVolume, String) & ", " & _
                    CSQ(record.CurrentStock) & ", " & _
                    CType(record.CurrentStockVolume, String) & ", " & _
                    CType(record.TotalVolume, String) & ", " & _
                    CType(record.RequisWeight, String) & ", " & _
                    CType(record.CurrentStockWeight, String) & ", " & _
                    CType(record.TotalWeight, String) & ", " & _
                    CType(record.AdjIncrease, String) & _
                    ")"

            recordAffect = Execute_NonQuery(False)

            ' Only a positive count is logged. A zero count falls through silently and is returned
            ' as 0.
            If recordAffect >= 1 Then
                Save_Log(LANRERO.CurrentTask, "", mSql, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to Transac_Detail!" & vbNewLine & ex.Message, "Insert_TransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Resets the shared recordAffect so the failure returns 0 and not a count left over
            ' from an earlier statement.
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
#End Region

#Region "Delete_TransacDetail"
    ''' <summary>
    ''' Removes every detail line of one document in a single statement, matching both DocNo and
    ''' TransacType.
    ''' </summary>
    Friend Function Delete_TransacDetail(ByVal iDocNo As String _
                                         , ByVal iTransacType As String _
                                         ) As Boolean
        Try
            mSql = "DELETE FROM Transac_Detail" & _
                   " WHERE DocNo = " & CSQ(iDocNo) & _
                   " AND TransacType = " & CSQ(iTransacType)

            recordAffect = Execute_NonQuery(False)


            ' A document that had no lines deletes zero rows and returns False, even though
            ' nothing went wrong. A False result therefore does not by itself mean the delete
            ' failed.
            If recordAffect >= 1 Then
                succeeded = True
                Save_Log(LANRERO.CurrentTask, "", mSql, 0, 0, 0, 1, 0)
            Else
                succeeded = False
            End If
        Catch ex As Exception
            succeeded = False
            MessageBox.Show(ex.Message, "Delete_TransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return succeeded
    End Function
#End Region


    ''' <summary>
    ''' Loads the OrderHeader rows, with customer names, for a comma-separated list of order
    ''' numbers. The list is expanded by QuoteInList. On any error, the empty or partly filled table
    ''' is still returned after the message box.
    ''' </summary>
    Friend Function Select_Header_To_IR(ByVal iDocNo_IN As String) As DataTable

        Dim rd As New DataTable
        Try
            ' The date column is built per driver so both give day/month/year text. For MySQL
            ' ODBC, OrderDate is sliced as text: characters 9–10 give the day, 6–7 the month and
            ' 1–4 the year, which assumes a yyyy-mm-dd text form. Other drivers use CONVERT style
            ' 103, which formats a DATETIME as dd/mm/yyyy.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    mSql = " SELECT concat(substring(OrderDate,9,2) ,'/' , substring(OrderDate,6,2) ,'/', substring(OrderDate,1,4)) AS DateDisplay"
                Case Else
                    mSql = " SELECT CONVERT(VARCHAR(10), CAST(OrderDate AS DATETIME), 103) As DateDisplay"
            End Select
            mSql &= " ,h.OrderNo,h.OrderDate,h.CustNo,c.CustName "
            ' An inner join, so an order whose CustNo has no Customer row is left out of the
            ' result.
            mSql &= " from OrderHeader h inner join Customer c on h.CustNo = c.CustNo "
            mSql &= " where h.OrderNo In (" & QuoteInList(iDocNo_IN) & ")"
            ' Sorted by the raw OrderDate rather than by DateDisplay, so the order stays
            ' chronological even though the display text starts with the day.
            mSql &= " order by h.OrderDate,h.OrderNo"
            Fill_DataTable(rd, "OrderHeader")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Header_To_IR")
        End Try
        Return rd
    End Function

    ''' <summary>
    ''' Combines the lines of all listed orders into one row per item, with Qty as the sum of
    ''' OrderQty across those orders. For example, 10 of an item on one order and 20 on another give
    ''' a single row with Qty 30.
    ''' </summary>
    Friend Function Select_Detail_To_IR(ByVal iDocNo_IN As String) As DataTable
        Dim rd As New DataTable

        Try
            mSql = "select d.ItemCode , i.ItemDesc, SUM(d.OrderQty) as Qty "
            ' CS is the largest and PC the smallest UnitFactor among the item's units whose
            ' UnitStatus is not 0. Inactive units never decide the case size.
            mSql &= " ,(select max(UnitFactor) from unitofitem ui where ui.ItemCode = d.ItemCode and ui.UnitStatus <> 0) as CS"
            mSql &= " ,(select min(UnitFactor) from unitofitem ui where ui.ItemCode = d.ItemCode and ui.UnitStatus <> 0) as PC"
            mSql &= " from OrderDetail d"
            ' Inner join: an order line whose ItemCode has no Item row is dropped from the totals.
            mSql &= " inner join Item i on  d.ItemCode = i.ItemCode "
            mSql &= " WHERE d.OrderNo IN (" & QuoteInList(iDocNo_IN) & ")"
            ' ClassCode and CategoryCode are grouped on but not selected. Output order is by
            ' ItemCode alone.
            mSql &= " GROUP BY i.ClassCode,i.CategoryCode,d.ItemCode,i.ItemDesc ORDER BY d.ItemCode"

            Fill_DataTable(rd, "Detail")


            Dim dc As New DataColumn
            dc = New DataColumn
            dc.ColumnName = "QtyCSPC"
            ' Added after the fill, so the computed column is evaluated by the DataTable on the
            ' loaded rows rather than by the database.
            dc.DataType = Type.GetType("System.String")
            ' The text before the slash is the whole cases in Qty, CS being the largest active unit
            ' factor. The text after it is the pieces left over, the remainder of Qty over CS. For
            ' example, Qty 30 with CS 12 shows 2 / 6.
            dc.Expression = "((Qty-Convert(Qty,System.Int64)% Convert(CS,System.Int16))/CS)+' / '+(Convert(Qty,System.Int64)% Convert(CS,System.Int16))"
            rd.Columns.Add(dc)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_To_IR")
        End Try
        Return rd
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into SQL literals for an IN clause, each item passed through
    ''' CSQ. A single quote groups text so that commas inside it do not split items, and a doubled
    ''' quote inside a quoted part stands for one quote. For example, A,'B,C','D''E' gives three
    ''' items: A, B,C and D'E. A null or empty input yields one empty item, so the IN clause is
    ''' never left empty.
    ''' </summary>
    Private Function QuoteInList(ByVal iList As String) As String
        Dim items As New System.Collections.Generic.List(Of String)
        Dim sb As New System.Text.StringBuilder
        Dim inQuote As Boolean = False
        Dim quoted As Boolean = False
        ' A Nothing argument is treated as an empty string, so the loop still runs once and
        ' reaches the final check below.
        Dim src As String = If(iList, "")
        Dim i As Integer = 0
        ' The loop runs one step past the last character, to i = src.Length. That extra step acts
        ' as a closing comma and flushes the final item. Without it, the last item would never be
        ' added.
        Do While i <= src.Length
            ' While inQuote is set, commas are ordinary characters. Only a comma outside quotes,
            ' or the end of the text, closes an item.
            If i = src.Length OrElse (Not inQuote AndAlso src(i) = ","c) Then
                ' Unquoted items are trimmed, but quoted ones are kept exactly. For example, " A ,
                ' 'B '" gives "A" and "B " with its trailing space.
                Dim item As String = If(quoted, sb.ToString(), sb.ToString().Trim())
                ' Blank unquoted items are dropped, so "A,,B" yields two items. A quoted empty
                ' item '' is kept as one empty item because quoted is set.
                If quoted OrElse item.Length > 0 Then items.Add(CSQ(item))
                sb.Clear()
                quoted = False
                ' Clearing inQuote here also ends an unclosed quote when the end of the text is
                ' reached, so a missing closing quote cannot carry over.
                inQuote = False
            ElseIf inQuote Then
                If src(i) = "'"c Then
                    ' Two quotes in a row inside a quoted part produce one literal quote. The
                    ' index skips the second quote so it is not read again as a closing quote.
                    If i + 1 < src.Length AndAlso src(i + 1) = "'"c Then
                        sb.Append("'"c)
                        i += 1
                    Else
                        inQuote = False
                    End If
                Else
                    sb.Append(src(i))
                End If
            ElseIf src(i) = "'"c Then
                ' A quote can open in the middle of unquoted text, and the text before it is kept.
                ' For example, A'b,c' becomes the single item Ab,c, untrimmed because quoted is
                ' now True.
                inQuote = True
                quoted = True
            Else
                sb.Append(src(i))
            End If
            i += 1
        Loop
        ' Reached only when every item was blank, for example with empty input or ",,". One empty
        ' literal is added so the IN list never ends up as ().
        If items.Count = 0 Then items.Add(CSQ(""))
        Return String.Join(",", items)
    End Function

    ''' <summary>
    ''' Loads the stored IRQty lines for one IR number. Each IRDetail_Qty row is kept as is rather
    ''' than summed. It adds the same CS, PC and QtyCSPC columns as Select_Detail_To_IR, so both
    ''' tables can be shown the same way.
    ''' </summary>
    Friend Function Select_IRDetail_Qty(ByVal iDocNo As String) As DataTable
        Dim rd As New DataTable

        Try
            mSql = "select d.ItemCode , i.ItemDesc, d.IRQty as Qty "
            mSql &= " ,(select max(UnitFactor) from unitofitem ui where ui.ItemCode = d.ItemCode and ui.UnitStatus <> 0) as CS"
            mSql &= " ,(select min(UnitFactor) from unitofitem ui where ui.ItemCode = d.ItemCode and ui.UnitStatus <> 0) as PC"
            mSql &= " from IRDetail_Qty d"
            mSql &= " inner join Item i on  d.ItemCode = i.ItemCode "
            ' A single document number goes through CSQ directly, not through QuoteInList, so a
            ' comma in iDocNo is not treated as a list separator.
            mSql &= " WHERE d.IRNo =" & CSQ(iDocNo)
            mSql &= " ORDER BY d.ItemCode"

            Fill_DataTable(rd, "Detail")


            Dim dc As New DataColumn
            dc.ColumnName = "QtyCSPC"
            dc.DataType = Type.GetType("System.String")
            ' Same expression as in Select_Detail_To_IR: whole CS units, a slash, then the
            ' remainder in base units.
            dc.Expression = "((Qty-Convert(Qty,System.Int64)% Convert(CS,System.Int16))/CS)+' / '+(Convert(Qty,System.Int64)% Convert(CS,System.Int16))"
            rd.Columns.Add(dc)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail_To_IR")
        End Try
        Return rd
    End Function

#Region "Select Detail"
    ''' <summary>
    ''' Fills the caller's DataSet with the lines of one document under the table name TransacDetail
    ''' and returns the same DataSet. It is passed ByRef and also returned, so either can be used.
    ''' After an exception, the DataSet comes back as far as it was filled.
    ''' </summary>
    Friend Function Select_Detail(ByRef dsData As DataSet _
                                  , ByVal iDocNo As String _
                                  , ByVal iTransacType As String _
                                  ) As DataSet
        Try
            mSql = " SELECT td.DocNo, td.TransacType, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree, " & _
                    "td.PackSize, td.Qty, td.UnitCode, td.UnitFactor, u.UnitName, " & _
                    "td.RefQty, td.RefUnitCode, td.RefUnitFactor, td.Cost, td.Price, td.Amount, " & _
                    "td.ItemDisc, td.DiscLevel1, td.DiscLevel2, td.DiscLevel3, td.ItemDiscPerAmt, " & _
                    "td.ItemDiscBaht, td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3, td.GroupDiscPerAmt, " & _
                    "td.GroupDiscBaht, td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht, " & _
                    "td.NetAmount, td.VatAmount, td.FreeBy, td.RTypeCode, td.InvNumber, td.InvDate, td.FlagFree, " & _
                    "td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode, td.GLAccount, " & _
                    "td.Selected, td.TranNote, td.WhsCode, td.KeyInQty, td.SuggestQty, " & _
                    "td.RequisVolume, td.CurrentStock, td.CurrentStockVolume, td.TotalVolume, " & _
                    "td.RequisWeight, td.CurrentStockWeight, td.TotalWeight " & _
                    ", td.AdjIncrease" & _
                    " FROM Transac_Detail td" & _
                    " LEFT OUTER JOIN Item i" & _
                    " ON td.ItemCode = i.ItemCode" & _
                    " LEFT OUTER JOIN Unit u" & _
                    " ON td.UnitCode = u.UnitCode" & _
                    " WHERE td.DocNo = " & CSQ(iDocNo) & _
                    " AND td.TransacType = " & CSQ(iTransacType) & _
                    " ORDER BY td.Seq"

            Fill_DataSet(dsData, "TransacDetail")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Narrower read of the same lines for stock adjustment. It adds a constant empty Adjust column
    ''' for each line, ready to hold entered values. It fills the same TransacDetail table name, and
    ''' the result is the same whether the Return inside the Try or the one after the Catch is
    ''' reached.
    ''' </summary>
    Friend Function Select_Detail_Adjust(ByRef dsData As DataSet _
                                    , ByVal iDocNo As String _
                                    , ByVal iTransacType As String _
                                    ) As DataSet

        Try

            mSql = " SELECT D.Seq,D.ItemCode,Item.ItemDesc,D.Qty,D.UnitCode,D.UnitFactor,Unit.UnitName,D.Price " & _
                    ",D.CurrentStock " & _
                    ",'' AS Adjust " & _
                    "FROM Transac_Detail D " & _
                    "LEFT OUTER JOIN Item ON D.ItemCode = Item.ItemCode " & _
                    "LEFT OUTER JOIN Unit ON D.UnitCode = Unit.UnitCode " & _
                    "WHERE D.DocNo = " & CSQ(iDocNo) & _
                    " AND D.TransacType = " & CSQ(iTransacType) & _
                    " ORDER BY D.Seq"


            ' The error caption below reads Select_Detail, so a message box with that title can
            ' come from either method.
            Fill_DataSet(dsData, "TransacDetail")

            Return dsData

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return dsData
    End Function
#End Region

End Class
