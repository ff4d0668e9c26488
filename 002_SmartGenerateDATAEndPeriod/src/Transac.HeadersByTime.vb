' Builds SQL text for transaction headers and details and runs it through the inherited Database
' helpers, either loading the rows into DataSets or running scalar and update statements. Each
' method assembles its query in the shared cmdText field and then calls Fill_DataSet,
' Execute_Scalar_Integer or Execute_NonQuery. None of these receive the SQL as an argument, so the
' text must be complete before the call, and the next method overwrites it. The header-by-time
' methods switch on DB_DRIVER between MySQL and SQL Server date functions, and filter either by
' the document's own date or by the day of document_modified. Read methods show a message box on
' error and return Nothing, so callers must test the result; the two update methods return the
' affected row count as Int16, or 0 on failure.
Partial Public Class Transac
    Inherits Database

    ''' <summary>
    ''' Returns the lines of one document of the given TransacType, ordered by Seq, in a table named
    ''' Transac_Detail. The inner join on Item selects no Item columns, but it still drops any line
    ''' whose ItemCode has no Item row.
    ''' </summary>
    Public Function GetTransacDetailByDocNo_3(ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            cmdText = "SELECT d.DocNo, d.Seq, d.ItemCode, d.IsFree" _
                & " , d.Qty,  d.UnitCode, d.UnitFactor, d.RefQty, d.RefUnitCode, d.RefUnitFactor"
            cmdText = cmdText & " FROM Transac_Detail d"
            cmdText = cmdText & " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
            cmdText = cmdText & " WHERE d.DocNo = " & CSQ(iDocNo)
            cmdText = cmdText & " AND d.TransacType = " & CSQ(iDocType)
            cmdText = cmdText & " ORDER BY d.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "Transac_Detail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Detail data!" & vbNewLine & ex.Message, "GetTransacDetailByDocNo_3", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetQtyFromTransacDetail(ByVal iDocNo As String, ByVal iDocType As String, ByVal iItemCode As String) As Integer
        Dim myValue As Object
        Try
            ' Totals Qty over every line of the document that carries the item, so an item entered
            ' on several lines comes back as one sum.
            cmdText = "SELECT Sum(Qty) SumQty FROM Transac_Detail WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iDocType) & " AND ItemCode = " & CSQ(iItemCode)
            myValue = Execute_Scalar_Integer()
            ' SUM over no matching rows gives NULL rather than an error, and that case is reported
            ' here as 0.
            If IsDBNull(myValue) Then
                Return 0
            Else
                Return Convert.ToInt32(myValue)
            End If
        Catch ex As Exception
            ' No Return follows the message, so the function ends with the Integer default of 0,
            ' the same result as an item that is not on the document.
            MessageBox.Show("Could not read TransacDetail data!" & vbNewLine & ex.Message, "GetQtyFromTransacDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lists TransacType '4' headers whose DocDate falls in the range and whose DocStatus matches,
    ''' in a table named RefundHeader.
    ''' </summary>
    Public Function GetRefundHeaderByDateByStatus(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            cmdText = "SELECT DocNo, TransacType, DocDate"
            cmdText = cmdText & ", SalesNo, VanNo, CustNo, DocStatus"
            cmdText = cmdText & " FROM Transac_Header"
            cmdText = cmdText & " WHERE TransacType = '4'"
            ' Between includes both ends. Other methods here parse DocDate with '%Y/%m/%d', so the
            ' bounds must be given in that yyyy/mm/dd text form to order correctly against it.
            cmdText = cmdText & " AND (DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            cmdText = cmdText & " AND DocStatus In (" & CSQ(iDocStatus) & ")"
            ' With iModifiedOnly set, only rows whose Export is 0 or NULL are kept.
            ' UpdateExportFlag writes that column, so headers it has set to a non-zero value drop
            ' out of this list.
            If iModifiedOnly Then
                cmdText = cmdText & " AND (Export = 0 Or Export IS NULL)"
            End If
            cmdText = cmdText & " ORDER BY DocNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "RefundHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacHeader data  (RefundHeader)!" & vbNewLine & ex.Message, "GetRefundHeaderByDateByStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetReturnDetailByDocNo(ByVal iDocNo As String) As DataSet
        Try
            ' QtyDisplay converts the stored quantity to the line's unit: RefundQty 24 with
            ' UnitFactor 12 gives 2. myBillDisc adds the two averaged bill discounts, and
            ' myNetAmount subtracts them from NetAmount, so NetAmount 500, AvgDiscPerAmt 20 and
            ' AvgDiscBaht 5 give 25 and 475. Item and Unit are inner joins, so lines without a
            ' match are dropped. RefundType is an outer join, so a line with no type still
            ' appears, with RTypeDesc NULL.
            cmdText = "SELECT td.RefundNo, td.Seq, td.ItemCode, i.ItemDesc, td.RefundQty" _
                & ", (td.RefundQty / td.UnitFactor) as QtyDisplay, td.UnitCode, u.UnitName, td.Price, td.Amount" _
                & ", r.RTypeDesc, td.VatAmount" _
                & ", (AvgDiscPerAmt + AvgDiscBaht) AS myBillDisc" _
                & ", (NetAmount - (AvgDiscPerAmt + AvgDiscBaht)) AS myNetAmount" _
                & " FROM RefundDetail td" _
                & " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)" _
                & " INNER JOIN Unit u ON (td.UnitCode = u.UnitCode)" _
                & " LEFT OUTER JOIN RefundType r ON (td.RTypeCode = r.RTypeCode)" _
                & " WHERE td.RefundNo = " & CSQ(iDocNo) _
                & " ORDER BY td.Seq"

            Dim ds As New DataSet
            Fill_DataSet(ds, "RefundDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data (RefundDetail)!" & vbNewLine & ex.Message, "GetRefundDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetCNDetailByDocNo(ByVal iDocNo As String) As DataSet
        Try
            ' Same shape as GetReturnDetailByDocNo, but it reads TransacType '4' lines of
            ' Transac_Detail, adds Cost, and takes the percentage discount from AvgDiscPer. The
            ' result table carries the same name, RefundDetail.
            cmdText = "SELECT td.DocNo, td.Seq, td.ItemCode, i.ItemDesc, td.Qty" _
                & ", (td.Qty / td.UnitFactor) as QtyDisplay, td.UnitCode, u.UnitName, td.Price, td.Amount" _
                & ", r.RTypeDesc, td.Cost, td.VatAmount" _
                & ", (AvgDiscPer + AvgDiscBaht) AS myBillDisc" _
                & ", (NetAmount - (AvgDiscPer + AvgDiscBaht)) AS myNetAmount" _
                & " FROM Transac_Detail td" _
                & " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)" _
                & " INNER JOIN Unit u ON (td.UnitCode = u.UnitCode)" _
                & " LEFT OUTER JOIN RefundType r ON (td.RTypeCode = r.RTypeCode)" _
                & " WHERE td.TransacType = '4' AND td.DocNo = " & CSQ(iDocNo) _
                & " ORDER BY td.Seq"

            Dim ds As New DataSet
            Fill_DataSet(ds, "RefundDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data (RefundDetail)!" & vbNewLine & ex.Message, "GetRefundDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns only DocNo for TransacType '4' headers that fall inside both ranges, date and
    ''' SalesNo, each inclusive at both ends.
    ''' </summary>
    Public Function GetRefundNo(ByVal iFromDate As String, ByVal iToDate As String, ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
        Try
            cmdText = "SELECT DocNo FROM Transac_Header"
            cmdText = cmdText & " WHERE (DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            cmdText = cmdText & " AND (SalesNo Between " & CSQ(iFromSalesNo) & " AND " & CSQ(iToSalesNo) & ")"
            cmdText = cmdText & " AND TransacType = '4'"
            cmdText = cmdText & " ORDER BY DocNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "RefundHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header (RefundHeader) data!" & vbNewLine & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads RefundHeader rows joined to Customer over a date range, with xByDocument choosing
    ''' which date column is tested. Headers whose CustNo has no Customer row are dropped by the
    ''' inner join.
    ''' </summary>
    Public Function GetReturnHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            cmdText = "SELECT  th.SalesNo, th.RefundNo, th.RefundDate, th.CustNo, c.CustName, th.InvNumber"
            ' DocDateDisplay turns the stored yyyy/mm/dd text into dd/mm/yyyy. MySQL parses and
            ' reformats it, while SQL Server casts it to DATETIME and uses style 103. Any driver
            ' name other than exactly MySQL ODBC takes the SQL Server path.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText = cmdText & " , date_format(STR_TO_DATE(RefundDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else 'MSSQL
                    cmdText = cmdText & ", CONVERT(VARCHAR(10), CAST(RefundDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            cmdText = cmdText & ", th.TotalAmount, th.VatTotal, th.NetTotal, th.RefundStatus"
            cmdText = cmdText & ", th.Latitude,th.Longitude" _
                & " FROM RefundHeader th INNER JOIN Customer c ON th.CustNo = c.CustNo"
            ' True filters on RefundDate itself; False filters on the day the row was last
            ' changed.
            If xByDocument = True Then
                cmdText = cmdText & " WHERE th.RefundDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                ' document_modified is cut to its date part as yyyy/mm/dd text, by the MySQL
                ' format or SQL Server style 111, which drops the time. A row changed late on
                ' iToDate therefore still matches, and the bounds must be passed in that same
                ' form.
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdText = cmdText & " WHERE date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else 'MSSQL 
                        cmdText = cmdText & " WHERE CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            cmdText = cmdText & " ORDER BY th.SalesNo, th.RefundNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "RefundHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbNewLine & ex.Message, "GetRefundHeaderByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function GetReturnHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' Same query as GetReturnHeaderByTime narrowed to one SalesNo. The SalesNo test
            ' already opens the WHERE, so both date branches below join with AND.
            cmdText = " SELECT  th.SalesNo, th.RefundNo, th.RefundDate, th.CustNo, c.CustName, th.InvNumber"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText = cmdText & ", date_format(STR_TO_DATE(RefundDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    cmdText = cmdText & ", CONVERT(VARCHAR(10), CAST(RefundDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            cmdText = cmdText & ", th.TotalAmount, th.VatTotal, th.NetTotal, th.RefundStatus"
            cmdText = cmdText & ", th.Latitude,th.Longitude" _
                & " FROM RefundHeader th" _
                & " INNER JOIN Customer c ON th.CustNo = c.CustNo" _
                & " WHERE th.SalesNo = " & CSQ(iSalesNo)
            If xByDocument = True Then
                cmdText = cmdText & " AND th.RefundDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdText = cmdText & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else 'MSSQL
                        cmdText = cmdText & " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            cmdText = cmdText & " ORDER BY th.SalesNo, th.RefundNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "RefundHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbNewLine & ex.Message, "GetRefundHeaderBySalesByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetCNHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' Builds the same kind of header list from Transac_Header restricted to TransacType
            ' '4'. It uses DocDate, RefNo, TotalAfterDisc and DocStatus in place of the
            ' RefundHeader columns and fills a table named RefundHeader.
            cmdText = "SELECT  th.SalesNo, th.DocNo, th.DocDate, th.CustNo, c.CustName, th.RefNo"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText = cmdText & " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else 'ms sql
                    cmdText = cmdText & ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            cmdText = cmdText & ", th.TotalAfterDisc, th.VatTotal, th.NetTotal, th.DocStatus"
            cmdText = cmdText & ", th.Latitude,th.Longtitude" _
                & " FROM Transac_Header th" _
                & " INNER JOIN Customer c ON th.CustNo = c.CustNo" _
                & " WHERE th.TransacType = '4'"
            ' The fixed TransacType test already opened the WHERE, so both date branches append
            ' with AND.
            If xByDocument = True Then
                cmdText = cmdText & " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdText = cmdText & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else 'mssql
                        cmdText = cmdText & " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            cmdText = cmdText & " ORDER BY th.SalesNo, th.DocNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "RefundHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbNewLine & ex.Message, "GetRefundHeaderByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function GetCNHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' Per-salesperson form of GetCNHeaderByTime; apart from the extra SalesNo test, the
            ' SQL is the same.
            cmdText = " SELECT  th.SalesNo, th.DocNo, th.DocDate, th.CustNo, c.CustName, th.RefNo"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText = cmdText & ", date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    cmdText = cmdText & ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            cmdText = cmdText & ", th.TotalAfterDisc, th.VatTotal, th.NetTotal, th.DocStatus"
            cmdText = cmdText & ", th.Latitude,th.Longtitude" _
                & " FROM Transac_Header th" _
                & " INNER JOIN Customer c ON th.CustNo = c.CustNo" _
                & " WHERE th.TransacType = '4'" _
                & " AND th.SalesNo = " & CSQ(iSalesNo)
            If xByDocument = True Then
                cmdText = cmdText & " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdText = cmdText & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else 'mssql
                        cmdText = cmdText & " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            cmdText = cmdText & " ORDER BY th.SalesNo, th.DocNo"

            Dim ds As New DataSet
            Fill_DataSet(ds, "RefundHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbNewLine & ex.Message, "GetRefundHeaderBySalesByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetTransferHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' Lists TransacType '1' headers that have DocStatus 'F' and a non-empty RefNo, without
            ' a Customer join, in a table named TransferHeader.
            cmdText = " SELECT  th.SalesNo, th.DocNo, th.DocDate, th.RefNo"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText = cmdText & " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else 'mssql
                    cmdText = cmdText & ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            ' RefNo <> '' also excludes rows where RefNo is NULL, because a comparison with NULL
            ' is never true.
            cmdText = cmdText & ", th.DocStatus FROM Transac_Header th" _
                & " WHERE th.TransacType = '1' AND th.RefNo <> ''" _
                & " AND th.DocStatus = 'F'"
            If xByDocument = True Then
                cmdText = cmdText & " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdText = cmdText & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else 'mssql
                        cmdText = cmdText & " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            ' Sorted by salesperson first, then by date and document number within each
            ' salesperson.
            cmdText = cmdText & " ORDER BY th.SalesNo, th.DocDate, th.DocNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "TransferHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransferHeader data!" & vbNewLine & ex.Message, "GetTransferHeaderByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetTransferHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            ' Per-SalesNo form of GetTransferHeaderByTime, with the same status, RefNo and date
            ' rules.
            cmdText = "SELECT  th.SalesNo, th.DocNo, th.DocDate, th.RefNo"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText = cmdText & ", date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else 'ms sql
                    cmdText = cmdText & ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            cmdText = cmdText & ", th.DocStatus FROM Transac_Header th" _
                & " WHERE th.TransacType = '1' AND th.RefNo <> ''" _
                & " AND th.SalesNo = " & CSQ(iSalesNo) _
                & " AND th.DocStatus = 'F'"
            If xByDocument = True Then
                cmdText = cmdText & " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdText = cmdText & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else 'ms sql
                        cmdText = cmdText & " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            ' SalesNo is fixed by the WHERE, so the ordering starts at DocDate.
            cmdText = cmdText & " ORDER BY th.DocDate, th.DocNo"
            Dim ds As New DataSet
            Fill_DataSet(ds, "TransferHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransferHeader data!" & vbNewLine & ex.Message, "GetTransferHeaderBySalesByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetTransferDetailByDocNo(ByVal iDocNo As String) As DataSet
        Try
            ' Returns the TransacType '1' lines of one document with item and unit names and
            ' TranNote, ordered by Seq. QtyDisplay is Qty divided by UnitFactor, as in the other
            ' detail queries. Lines without a matching Item or Unit are dropped by the inner
            ' joins.
            cmdText = "SELECT td.DocNo, td.Seq, td.ItemCode, i.ItemDesc, td.Qty" _
                & ", (td.Qty / td.UnitFactor) as QtyDisplay, td.UnitCode, u.UnitName, td.TranNote" _
                & " FROM Transac_Detail td" _
                & " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)" _
                & " INNER JOIN Unit u ON (td.UnitCode = u.UnitCode)" _
                & " WHERE td.TransacType = '1' AND td.DocNo = " & CSQ(iDocNo) _
                & " ORDER BY td.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "TransferDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data (RefundDetail)!" & vbNewLine & ex.Message, "GetTransferDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sets Export to iExport on every header of one TransacType whose DocDate lies in the
    ''' inclusive range, whatever its current value, and returns the number of rows changed.
    ''' </summary>
    Public Function UpdateExportFlag(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocType As String, ByVal iExport As Int16) As Int16
        Try
            ' iExport is written into the SQL as a bare number, not through CSQ.
            cmdText = " UPDATE Transac_Header SET Export = " & CStr(iExport)
            ' Assigns last_modified to itself. Under MySQL, if that column is defined with ON
            ' UPDATE CURRENT_TIMESTAMP, naming it explicitly keeps its old value instead of
            ' stamping the time of this update.
            cmdText = cmdText & ", last_modified = last_modified"
            cmdText = cmdText & " WHERE TransacType = " & CSQ(iDocType)
            cmdText = cmdText & " AND DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update Export Flag!" & vbNewLine & ex.Message, "UpdateExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' CShort narrows the count outside the Try, so a count above 32767 would raise an
        ' OverflowException to the caller instead of showing the message box.
        Return CShort(recordAffect)
    End Function
    ''' <summary>
    ''' Changes DocStatus of one document to iStatus only while its status is still 'N'. A missing
    ''' document, a wrong type or any other current status leaves 0 rows affected, so a second call
    ''' for the same document returns 0 and writes no log.
    ''' </summary>
    Public Function UpdateDocStatus_ToCancel(ByVal iDocNo As String, ByVal iDocType As String,
                                             ByVal iStatus As String) As Int16
        Try
            cmdText = "UPDATE Transac_Header SET DocStatus = " & CSQ(iStatus)
            cmdText = cmdText & " WHERE DocNo = " & CSQ(iDocNo)
            cmdText = cmdText & " AND TransacType = " & CSQ(iDocType)
            cmdText = cmdText & " AND DocStatus = 'N'"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                ' The log receives cmdText, which at this point still holds the UPDATE just run,
                ' because nothing has rebuilt it since Execute_NonQuery.
                Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & vbNewLine & ex.Message, _
                            "UpdateDocStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return CShort(recordAffect)
    End Function

End Class
