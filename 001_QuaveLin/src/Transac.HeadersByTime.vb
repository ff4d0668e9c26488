' Reads and updates sales-document records in Transac_Header, Transac_Detail and RefundHeader, as
' part of a class that inherits Database. Each method first writes its statement into the shared
' SQL field and then hands it to the inherited Fill_DataSet, Execute_NonQuery or
' Execute_Scalar_Integer, so that order must hold and nothing may overwrite SQL in between. Header
' queries choose MySQL or SQL Server date syntax from LANRERO.DB_DRIVER, and can narrow rows by
' document date or by modification date. A failure shows a message box and becomes Nothing, 0 or
' False for the caller. Updates that change at least one row pass the executed SQL to
' LANRERO.Save_Log.
Partial Public Class Transac
    Inherits Database
    ''' <summary>
    ''' Shared result flag for the Boolean methods below; each of them resets it to False first, so
    ''' a failed run never returns the previous call's True.
    ''' </summary>
    Private Result As Boolean
    ''' <summary>
    ''' Returns the detail lines of one TransacType '4' document in Seq order, in a table named
    ''' "RefundDetail".
    ''' </summary>
    Public Function GetCNDetailByDocNo(ByVal iDocNo As String) As DataSet
        Dim xDS As DataSet
        Try
            ' myBillDisc adds the two averaged discount columns and myNetAmount subtracts that sum
            ' from NetAmount, e.g. NetAmount 100, AvgDiscPer 5, AvgDiscBaht 3 gives 8 and 92;
            ' QtyDisplay turns Qty 24 with UnitFactor 12 into 2. The inner joins drop lines whose
            ' item or unit has no match, while the left join keeps lines without a refund type,
            ' with a null RTypeDesc.
            SQL = "SELECT td.DocNo, td.Seq, td.ItemCode, i.ItemDesc, td.Qty, " _
                & "(td.Qty / td.UnitFactor) as QtyDisplay, td.UnitCode, u.UnitName, " _
                & "td.Price, td.Amount, r.RTypeDesc, td.Cost, td.VatAmount, " _
                & "(AvgDiscPer + AvgDiscBaht) AS myBillDisc, (NetAmount - (AvgDiscPer + AvgDiscBaht)) AS myNetAmount " _
                & "FROM Transac_Detail td " _
                & "INNER JOIN Item i ON (td.ItemCode = i.ItemCode) " _
                & "INNER JOIN Unit u ON (td.UnitCode = u.UnitCode) " _
                & "LEFT OUTER JOIN RefundType r ON (td.RTypeCode = r.RTypeCode) " _
                & "WHERE td.TransacType = '4' AND td.DocNo = " & CSQ(iDocNo) & " ORDER BY td.Seq"
            xDS = New DataSet
            ' Fill_DataSet takes no query argument and runs the text just placed in SQL, loading
            ' it into the named table.
            Me.Fill_DataSet(xDS, "RefundDetail")
            Return xDS
        Catch ex As Exception
            ' Callers get Nothing after the message box and must check for it before reading
            ' tables.
            MessageBox.Show("Could not read TransacDetail data (RefundDetail)!" & vbNewLine & ex.Message, "GetRefundDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists the DocNo values of TransacType '4' headers whose DocDate and SalesNo both fall inside
    ''' the given ranges, ordered by DocNo.
    ''' </summary>
    Public Function GetRefundNo(ByVal iFromDate As String, ByVal iToDate As String, ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
        Dim xDS As DataSet
        Try
            SQL = "SELECT DocNo FROM Transac_Header"
            ' BETWEEN includes both ends, and the values are compared as quoted text, so both
            ' bounds must use the same format as the stored column for the range to sort
            ' correctly.
            SQL &= " WHERE (DocDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ")"
            SQL &= " AND (SalesNo Between " & CSQ(iFromSalesNo) & " AND " & CSQ(iToSalesNo) & ")"
            SQL &= " AND TransacType = '4'"
            SQL &= " ORDER BY DocNo"
            xDS = New DataSet
            Me.Fill_DataSet(xDS, "RefundHeader")
            Return xDS
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header (RefundHeader) data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns RefundHeader rows joined to the customer name, limited by refund date or by
    ''' modification date and then by the security filters.
    ''' </summary>
    Public Function GetReturnHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim xDS As DataSet
        Try
            SQL = "SELECT  th.SalesNo, th.RefundNo, th.RefundDate, th.CustNo, c.CustName, th.InvNumber"
            ' DocDateDisplay parses RefundDate as yyyy/mm/dd text and re-emits it as dd/mm/yyyy:
            ' on MySQL through STR_TO_DATE and date_format, elsewhere through CAST and CONVERT
            ' style 103.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " , date_format(STR_TO_DATE(RefundDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    SQL &= ", CONVERT(VARCHAR(10), CAST(RefundDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            SQL &= ", th.TotalAmount, th.VatTotal, th.NetTotal, th.RefundStatus"
            SQL &= ", th.Latitude,th.Longitude FROM RefundHeader th INNER JOIN Customer c ON th.CustNo = c.CustNo"
            ' True compares the stored RefundDate directly; False compares the yyyy/mm/dd text of
            ' Document_Modified, so both bounds should be passed as yyyy/mm/dd strings.
            If xByDocument = True Then
                SQL &= " WHERE th.RefundDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        SQL &= " WHERE date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        ' Style 111 yields yyyy/mm/dd, which matches the MySQL branch's '%Y/%m/%d'
                        ' text, so one caller format works with either driver.
                        SQL &= " WHERE CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            ' The sales-level filter is applied only when the branch filter returns True; both run
            ' before ORDER BY is appended, so any condition they add lands in the WHERE clause.
            If Filter_Security_Branch(SQL, False, "th.") = True Then
                Me.Filter_Security_Sales(SQL, False, "")
            End If
            SQL &= " ORDER BY th.SalesNo, th.RefundNo"
            xDS = New DataSet
            Me.Fill_DataSet(xDS, "RefundHeader")
            Return xDS
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbNewLine & ex.Message, "GetRefundHeaderByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same columns and date choice as GetReturnHeaderByTime but for one SalesNo, which is why
    ''' every date condition starts with AND; no security filter is called here.
    ''' </summary>
    Public Function GetReturnHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim xDS As DataSet
        Try
            SQL = " SELECT  th.SalesNo, th.RefundNo, th.RefundDate, th.CustNo, c.CustName, th.InvNumber"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= ", date_format(STR_TO_DATE(RefundDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    SQL &= ", CONVERT(VARCHAR(10), CAST(RefundDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            SQL &= ", th.TotalAmount, th.VatTotal, th.NetTotal, th.RefundStatus"
            SQL &= ", th.Latitude,th.Longitude FROM RefundHeader th INNER JOIN Customer c ON th.CustNo = c.CustNo" & _
            " WHERE th.SalesNo = " & CSQ(iSalesNo)
            If xByDocument = True Then
                SQL &= " AND th.RefundDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        SQL &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        SQL &= " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            SQL &= " ORDER BY th.SalesNo, th.RefundNo"
            xDS = New DataSet
            Me.Fill_DataSet(xDS, "RefundHeader")
            Return xDS
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbNewLine & ex.Message, "GetRefundHeaderBySalesByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns TransacType '4' headers into a table named "RefundHeader", adding a computed
    ''' ShopTypeCode that prefers the one-time customer's shop type over the customer record's.
    ''' </summary>
    Public Function GetCNHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim xDS As DataSet
        Dim xCol As DataColumn
        Try
            SQL = "SELECT  th.SalesNo, th.DocNo, th.DocDate, th.CustNo, c.CustName, th.RefNo"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    SQL &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            SQL &= ", th.TotalAfterDisc, th.VatTotal, th.NetTotal, th.DocStatus"
            ' The left join to CustOneTime on SalesNo and DocNo keeps documents that have no
            ' one-time customer row, leaving onetime_shoptypecode null for them.
            SQL &= ", th.Latitude,th.Longtitude, th.VanNo, c.ShoptypeCode as C_shoptypecode, onetime.ShopTypeCode as onetime_shoptypecode " & _
            " FROM Transac_Header th INNER JOIN Customer c ON th.CustNo = c.CustNo" & _
            " LEFT JOIN CustOneTime onetime ON th.SalesNo = onetime.SalesNo AND th.DocNo = onetime.DocNo" & _
            " WHERE th.TransacType = '4'"
            If xByDocument = True Then
                SQL &= " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        SQL &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        SQL &= " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            If Filter_Security_Branch(SQL, False, "th.") = True Then
                Me.Filter_Security_Sales(SQL, False, "")
            End If
            SQL &= " ORDER BY th.SalesNo, th.DocNo"
            xDS = New DataSet
            Me.Fill_DataSet(xDS, "RefundHeader")
            ' The expression column can only be added after the fill, because the columns its
            ' expression names exist only once the query result is loaded.
            xCol = New DataColumn
            xCol.ColumnName = "ShopTypeCode"
            xCol.Caption = "ShopTypeCode"
            ' The DataColumn ISNULL returns the first argument unless it is DBNull, so a document
            ' with a CustOneTime row shows that shop type, and any other document shows
            ' C_shoptypecode.
            xCol.Expression = "ISNULL(onetime_shoptypecode,C_shoptypecode)"
            xDS.Tables("RefundHeader").Columns.Add(xCol)

            Return xDS
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbNewLine & ex.Message, "GetRefundHeaderByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Single-salesperson version of GetCNHeaderByTime, with the SalesNo condition fixed in the
    ''' base WHERE clause and no security filter call.
    ''' </summary>
    Public Function GetCNHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim xDS As DataSet
        Dim xCol As DataColumn
        Try
            SQL = " SELECT  th.SalesNo, th.DocNo, th.DocDate, th.CustNo, c.CustName, th.RefNo"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= ", date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    SQL &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            SQL &= ", th.TotalAfterDisc, th.VatTotal, th.NetTotal, th.DocStatus"
            SQL &= ", th.Latitude,th.Longtitude, th.VanNo, c.ShoptypeCode as C_shoptypecode, onetime.ShopTypeCode as onetime_shoptypecode " & _
            " FROM Transac_Header th INNER JOIN Customer c ON th.CustNo = c.CustNo" & _
            " LEFT JOIN CustOneTime onetime ON th.SalesNo = onetime.SalesNo AND th.DocNo = onetime.DocNo" & _
            " WHERE th.TransacType = '4'" & _
            " AND th.SalesNo = " & CSQ(iSalesNo)
            If xByDocument = True Then
                SQL &= " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        SQL &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        SQL &= " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            SQL &= " ORDER BY th.SalesNo, th.DocNo"
            xDS = New DataSet
            Me.Fill_DataSet(xDS, "RefundHeader")
            ' The computed ShopTypeCode column follows the same fill-then-add order and fallback
            ' rule as in GetCNHeaderByTime.
            xCol = New DataColumn
            xCol.ColumnName = "ShopTypeCode"
            xCol.Caption = "ShopTypeCode"
            xCol.Expression = "ISNULL(onetime_shoptypecode,C_shoptypecode)"
            xDS.Tables("RefundHeader").Columns.Add(xCol)

            Return xDS
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbNewLine & ex.Message, "GetRefundHeaderBySalesByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns TransacType '1' headers that carry a non-empty RefNo and DocStatus 'F', restricted
    ''' by document or modification date and by the security filters.
    ''' </summary>
    Public Function GetTransferHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim xDS As DataSet
        Try
            SQL = " SELECT  th.SalesNo, th.DocNo, th.DocDate, th.RefNo"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    SQL &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            ' RefNo <> '' excludes empty strings, and because a comparison with NULL is never
            ' true, rows with a null RefNo are excluded as well.
            SQL &= ", th.DocStatus" & _
            " FROM Transac_Header th WHERE th.TransacType = '1' AND th.RefNo <> '' AND th.DocStatus = 'F'"

            If xByDocument = True Then
                SQL &= " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        SQL &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        SQL &= " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            ' The branch filter gets an empty column prefix here, unlike the "th." prefix in the
            ' refund and CN header queries.
            If Filter_Security_Branch(SQL, False, "") = True Then
                Me.Filter_Security_Sales(SQL, False, "")
            End If

            SQL &= " ORDER BY th.SalesNo, th.DocDate, th.DocNo"
            xDS = New DataSet
            Me.Fill_DataSet(xDS, "TransferHeader")
            Return xDS
        Catch ex As Exception
            MessageBox.Show("Could not read TransferHeader data!" & vbNewLine & ex.Message, "GetTransferHeaderByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same rows as GetTransferHeaderByTime for one SalesNo.
    ''' </summary>
    Public Function GetTransferHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim xDS As DataSet
        Try
            SQL = "SELECT  th.SalesNo, th.DocNo, th.DocDate, th.RefNo"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= ", date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDateDisplay"
                Case Else
                    SQL &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDateDisplay"
            End Select
            SQL &= ", th.DocStatus FROM Transac_Header th WHERE th.TransacType = '1' AND th.RefNo <> '' AND th.SalesNo = " & CSQ(iSalesNo) & " AND th.DocStatus = 'F'"

            If xByDocument = True Then
                SQL &= " AND th.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        SQL &= " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        SQL &= " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            ' With a single SalesNo there is no need to sort by it, so rows run by DocDate and
            ' then DocNo.
            SQL &= " ORDER BY th.DocDate, th.DocNo"
            xDS = New DataSet
            Me.Fill_DataSet(xDS, "TransferHeader")
            Return xDS
        Catch ex As Exception
            MessageBox.Show("Could not read TransferHeader data!" & vbNewLine & ex.Message, "GetTransferHeaderBySalesByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the lines of one TransacType '1' document in Seq order, with QtyDisplay computed as
    ''' Qty divided by UnitFactor.
    ''' </summary>
    Public Function GetTransferDetailByDocNo(ByVal iDocNo As String) As DataSet
        Dim xDS As DataSet
        Try
            SQL = "SELECT td.DocNo, td.Seq, td.ItemCode, i.ItemDesc, td.Qty, " _
                & "(td.Qty / td.UnitFactor) as QtyDisplay, td.UnitCode, u.UnitName, td.TranNote FROM Transac_Detail td " _
                & "INNER JOIN Item i ON (td.ItemCode = i.ItemCode) " _
                & "INNER JOIN Unit u ON (td.UnitCode = u.UnitCode) " _
                & "WHERE td.TransacType = '1' AND td.DocNo = " & CSQ(iDocNo) & " ORDER BY td.Seq"
            xDS = New DataSet
            Me.Fill_DataSet(xDS, "TransferDetail")
            Return xDS
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data (RefundDetail)!" & vbNewLine & ex.Message, "GetTransferDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sets Export to iExport on every header of type iDocType whose DocDate lies within the
    ''' inclusive range, and returns the affected row count, or 0 on failure; CStr turns an iExport
    ''' of 1 into "Export = 1".
    ''' </summary>
    Public Function UpdateExportFlag(ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocType As String, ByVal iExport As Short) As Short
        Try
            SQL = " UPDATE Transac_Header SET Export = " & CStr(iExport)
            ' Writing last_modified back to itself keeps its current value; on MySQL an explicit
            ' assignment also stops an ON UPDATE timestamp column from being refreshed by this
            ' flag change.
            SQL &= ", last_modified = last_modified"
            SQL &= " WHERE TransacType = " & CSQ(iDocType)
            SQL &= " AND DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            ' The count is also stored in the inherited recordAffect field, which the return
            ' statement below reads.
            Me.recordAffect = Me.Execute_NonQuery(False)
        Catch ex As Exception
            ' Resetting recordAffect keeps a count left over from an earlier statement from being
            ' returned after a failure.
            Me.recordAffect = 0
            MessageBox.Show("Could not update Export Flag!" & vbNewLine & ex.Message, "UpdateExportFlag", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Me.recordAffect
    End Function

    ''' <summary>
    ''' Changes the status only while DocStatus is still 'N', so a second call on the same document
    ''' matches no row, returns 0 and writes no log.
    ''' </summary>
    Public Function UpdateDocStatus_ToCancel(ByVal iDocNo As String, ByVal iDocType As String, ByVal iStatus As String) As Short
        Try
            SQL = "UPDATE Transac_Header SET DocStatus = " & CSQ(iStatus) & " WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iDocType) & " AND DocStatus = 'N'"
            recordAffect = Me.Execute_NonQuery(False)
            ' Only a change that affected at least one row is logged, with the executed SQL text
            ' as the record.
            If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & vbNewLine & ex.Message, "UpdateDocStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Me.recordAffect
    End Function

    ''' <summary>
    ''' Sets DocStatus whatever its current value, so repeated calls keep matching and keep writing
    ''' log entries.
    ''' </summary>
    Public Function UpdateDocStatus1(ByVal iDocNo As String, ByVal iDocType As String, ByVal iStatus As String) As Short
        Try
            SQL = "UPDATE Transac_Header SET DocStatus = " & CSQ(iStatus) & " WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iDocType)
            recordAffect = Me.Execute_NonQuery(False)
            If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & vbNewLine & ex.Message, "UpdateDocStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Me.recordAffect
    End Function

    ''' <summary>
    ''' Like UpdateDocStatus_ToCancel, this changes only a document still in the old status xOldStatus.
    ''' </summary>
    Public Function UpdateDocStatus1(ByVal iDocNo As String, ByVal iDocType As String, ByVal iStatus As String, ByVal xOldStatus As String) As Short
        Try
            ' The old status is bound to the ? placeholder instead of being joined into the text.
            SQL = "UPDATE Transac_Header SET DocStatus = " & CSQ(iStatus) & " WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = " & CSQ(iDocType) & " AND DocStatus = ?"
            Set_Parameters(xOldStatus)
            recordAffect = Me.Execute_NonQuery(False)
            ' Calling Set_Parameters with no arguments after the execute stops the bound old
            ' status from carrying over to a later statement on this object.
            Set_Parameters()
            If recordAffect > 0 Then LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update document's status!" & vbNewLine & ex.Message, "UpdateDocStatus", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Me.recordAffect
    End Function

    ''' <summary>
    ''' Renames a header's DocNo from xLANRERONo to xDocNo within one TransacType, returning True
    ''' only if a row changed.
    ''' </summary>
    Friend Function Update_LANRERONo_to_DocNo(ByVal xLANRERONo As String, ByVal xDocNo As String, ByVal xTransacType As String) As Boolean
        Result = False
        Try
            SQL = " UPDATE Transac_Header SET DocNo = " & CSQ(xDocNo) & " WHERE DocNo = " & CSQ(xLANRERONo) & " AND TransacType = " & CSQ(xTransacType)
            recordAffect = Me.Execute_NonQuery(False)
            ' In a single-line If, both statements after the colon belong to Then, so the log is
            ' written only when Result becomes True.
            If recordAffect > 0 Then Result = True : LANRERO.Save_Log(LANRERO.CurrentTask, "", Me.SQL, 0, 0, 1, 0, 0)
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Update_LANRERONo_to_DocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Returns True when at least one header with this DocNo and TransacType exists, and False when
    ''' none exists or the query fails.
    ''' </summary>
    Friend Function Exist_LANRERONo(ByVal xDocNo As String, ByVal xTransacType As String) As Boolean
        Result = False
        Try
            SQL = " SELECT COUNT(TransacNo) FROM Transac_Header " & _
                  " WHERE DocNo = " & CSQ(xDocNo) & " AND TransacType = " & CSQ(xTransacType)
            ' COUNT returns 0 rather than no row when nothing matches, so a count of 0 maps
            ' straight to False.
            Me.recordAffect = Me.Execute_Scalar_Integer(False)
            If Me.recordAffect > 0 Then Result = True
        Catch ex As Exception
            Result = False
            MessageBox.Show("ERROR : " & ex.Message, "Exist_LANRERONo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Result
    End Function
End Class
