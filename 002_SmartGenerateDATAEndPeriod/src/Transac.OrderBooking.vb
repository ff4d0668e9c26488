' Reads and adjusts order-booking, refund and sales-transaction data by writing a SQL string into
' the inherited cmdText field and then running it through Execute_Scalar_*, Execute_NonQuery,
' Fill_DataSet or Fill_DataTable. Because every method shares that one cmdText, each builds its
' full statement immediately before its execute call. The Update_Diff_* methods each add a
' difference to one detail line of a document. The Get_Distribution_* methods count distinct
' customers per item over a date range. The rest check whether orders and refunds are fully or
' partly fulfilled and load header or detail rows. Failures are caught inside each method and come
' back as 0, False, "", Nothing or an empty table, some after a MessageBox.
Partial Public Class Transac
    Inherits Database

#Region "Update"
    ''' <summary>
    ''' Sums AvgDiscProm over the document's non-free lines, the same column that
    ''' Update_Diff_AvgDiscProm adds a difference to. The inner join with Item leaves out lines
    ''' whose ItemCode has no Item row.
    ''' </summary>
    Friend Function Get_Detail_AvgDiscProm(ByVal xDocNo As String) As Double
        Try
            cmdText = " SELECT SUM(D.AvgDiscProm) as sumAvgDisc" & _
                    " FROM Transac_Detail D INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                    " WHERE D.DocNo = " & CSQ(xDocNo) & _
                    " AND D.IsFree = 0"
            Return Execute_Scalar_Double()
        Catch ex As Exception
            ' Any failure returns 0 with no message, so a caller cannot tell a failed read from a
            ' genuine zero total.
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Adds xAvgDiff to AvgCustDisc on a single non-free line of the document, so that a difference
    ''' lands on one row instead of being spread over all of them. A negative xAvgDiff becomes "+
    ''' -value" in the SQL and so subtracts.
    ''' </summary>
    Friend Function Update_Diff_AvgCustDisc(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean
        Try
            ' The subquery sorts non-free lines by AvgCustDisc ascending and takes the first Seq,
            ' so the line with the smallest value receives the difference. For example, with
            ' values 4.20, 1.10 and 2.50 and xAvgDiff 0.03, the 1.10 line becomes 1.13. Setting
            ' last_modified to itself leaves that column's value unchanged.
            cmdText = " UPDATE Transac_Detail SET AvgCustDisc = AvgCustDisc + " & xAvgDiff & _
            " ,last_modified = last_modified WHERE RTRIM(DocNo) = " & (CSQ(xDocNo.Trim)) & _
            " AND Seq =  ( SELECT TOP 1 Seq FROM Transac_Detail WHERE DocNo = " & (CSQ(xDocNo.Trim)) & " AND IsFree = 0 ORDER BY AvgCustDisc )"
            recordAffect = Execute_NonQuery()
            ' If the document has no non-free line, the subquery yields NULL, "Seq = NULL" matches
            ' nothing, and the method returns False.
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_Diff_CustDisc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Follows the same one-line adjustment as Update_Diff_AvgCustDisc, but for AvgShopTypeDisc.
    ''' The target is the non-free line with the smallest AvgShopTypeDisc.
    ''' </summary>
    Friend Function Update_Diff_AvgShopTypeDisc(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean
        Try
            cmdText = " UPDATE Transac_Detail SET AvgShopTypeDisc = AvgShopTypeDisc + " & xAvgDiff & _
            " ,last_modified = last_modified WHERE RTRIM(DocNo) = " & (CSQ(xDocNo.Trim)) & _
            " AND Seq =  ( SELECT TOP 1 Seq FROM Transac_Detail WHERE DocNo = " & (CSQ(xDocNo.Trim)) & " AND IsFree = 0 ORDER BY AvgShopTypeDisc )"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_Diff_AvgShopTypeDisc", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same one-line adjustment, applied to AvgDiscPer on the non-free line with the lowest
    ''' AvgDiscPer.
    ''' </summary>
    Friend Function Update_Diff_AvgDiscPer(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean
        Try
            cmdText = " UPDATE Transac_Detail SET AvgDiscPer = AvgDiscPer + " & xAvgDiff & _
            " ,last_modified = last_modified WHERE RTRIM(DocNo) = " & (CSQ(xDocNo.Trim)) & _
            " AND Seq =  ( SELECT TOP 1 Seq FROM Transac_Detail WHERE DocNo = " & (CSQ(xDocNo.Trim)) & " AND IsFree = 0 ORDER BY AvgDiscPer )"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_Diff_AvgDiscPer", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same one-line adjustment, applied to AvgDiscBaht on the non-free line with the lowest
    ''' AvgDiscBaht.
    ''' </summary>
    Friend Function Update_Diff_AvgDiscBaht(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean
        Try
            cmdText = " UPDATE Transac_Detail SET AvgDiscBaht = AvgDiscBaht + " & xAvgDiff & _
            " ,last_modified = last_modified WHERE RTRIM(DocNo) = " & (CSQ(xDocNo.Trim)) & _
            " AND Seq =  ( SELECT TOP 1 Seq FROM Transac_Detail WHERE DocNo = " & (CSQ(xDocNo.Trim)) & " AND IsFree = 0 ORDER BY AvgDiscBaht )"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_Diff_AvgDiscBaht", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same one-line adjustment, applied to AvgDiscCoupon on the non-free line with the lowest
    ''' AvgDiscCoupon.
    ''' </summary>
    Friend Function Update_Diff_AvgDiscCoupon(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean
        Try
            cmdText = " UPDATE Transac_Detail SET AvgDiscCoupon = AvgDiscCoupon + " & xAvgDiff & _
            " ,last_modified = last_modified WHERE RTRIM(DocNo) = " & (CSQ(xDocNo.Trim)) & _
            " AND Seq =  ( SELECT TOP 1 Seq FROM Transac_Detail WHERE DocNo = " & (CSQ(xDocNo.Trim)) & " AND IsFree = 0 ORDER BY AvgDiscCoupon )"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_Diff_AvgDiscCoupon", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same one-line adjustment, applied to AvgDiscProm. Get_Detail_AvgDiscProm reads the sum of
    ''' this same column over the same non-free lines.
    ''' </summary>
    Friend Function Update_Diff_AvgDiscProm(ByVal xDocNo As String, ByVal xAvgDiff As Double) As Boolean
        Try
            cmdText = " UPDATE Transac_Detail SET AvgDiscProm = AvgDiscProm + " & xAvgDiff & _
            " ,last_modified = last_modified WHERE RTRIM(DocNo) = " & (CSQ(xDocNo.Trim)) & _
            " AND Seq =  ( SELECT TOP 1 Seq FROM Transac_Detail WHERE DocNo = " & (CSQ(xDocNo.Trim)) & " AND IsFree = 0 ORDER BY AvgDiscProm )"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Update_Diff_AvgDiscProm", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return False
        End Try
    End Function
#End Region

#Region "Get_Distribution"
    ''' <summary>
    ''' Counts distinct item+customer pairs on TransacType '3' documents of one branch within the
    ''' date range, leaving out status 'C'. Because ItemCode is fixed by the filter, this is the
    ''' number of distinct customers who had the item. The dates are compared as strings with
    ''' BETWEEN, which includes both ends. Any error returns 0.
    ''' </summary>
    Friend Function Get_Distribution_Branch_Item(ByVal xBranchCode As String, ByVal xItemCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer
        Dim ret As Integer = 0
        Try
            cmdText = " SELECT COUNT(DISTINCT d.ItemCode + h.CustNo)" & _
            " FROM Transac_Detail d INNER JOIN Transac_Header h ON d.DocNo=h.DocNo AND d.TransacType=h.TransacType" & _
            " WHERE h.TransacType = '3' AND h.DocStatus <> 'C'" & _
            " AND h.BranchCode = " & CSQ(xBranchCode) & _
            " AND h.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
            " AND d.ItemCode = " & CSQ(xItemCode)
            ret = Execute_Scalar_Integer()
        Catch ex As Exception
            ret = 0
        End Try
        Return ret
    End Function
	''' <summary>
	''' Same count as Get_Distribution_Branch_Item, but limited to one salesman through h.SalesNo
	''' instead of a branch.
	''' </summary>
	Friend Function Get_Distribution_Item(ByVal xSalesNo As String, ByVal xItemCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer
        Dim ret As Integer = 0
		Try
   			cmdText = " SELECT COUNT(DISTINCT d.ItemCode + h.CustNo)" & _
			" FROM Transac_Detail d INNER JOIN Transac_Header h ON d.DocNo=h.DocNo AND d.TransacType=h.TransacType" & _
			" WHERE h.TransacType = '3' AND h.DocStatus <> 'C'" & _
            " AND h.SalesNo = " & CSQ(xSalesNo) & _
            " AND h.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
            " AND d.ItemCode = " & CSQ(xItemCode)
            ret = Execute_Scalar_Integer()
		Catch ex As Exception
			ret = 0
		End Try
		Return ret
	End Function
    ''' <summary>
    ''' Runs two single-row counts, one from transactions and one from customer stock counts, then
    ''' sorts them descending so the scalar read gets the larger. For example, 12 from transactions
    ''' and 15 from stock counts returns 15. If both counts are equal, UNION keeps one row with the
    ''' same value. Adding the date to the key counts a customer once per day. Stock counts are tied
    ''' to the branch through the salesmen listed for it in Sales.
    ''' </summary>
    Friend Function Get_Distribution_Branch_Item_All(ByVal xBranchCode As String, ByVal xItemCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer
        Dim ret As Integer = 0
        Try
            cmdText = " ( SELECT COUNT(DISTINCT d.ItemCode + h.CustNo + h.DocDate) AS CountDist" & _
            " FROM Transac_Detail d INNER JOIN Transac_Header h ON d.DocNo=h.DocNo AND d.TransacType=h.TransacType" & _
            " WHERE h.TransacType = '3' AND h.DocStatus <> 'C'" & _
            " AND h.BranchCode = " & CSQ(xBranchCode) & _
            " AND h.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
            " AND d.ItemCode = " & CSQ(xItemCode) & " )" & _
            " UNION ( SELECT COUNT(DISTINCT d.ItemCode + h.CustNo + h.CountDate) AS CountDist" & _
            " FROM CustStockDetail d INNER JOIN CustStockHeader h ON d.CountNo=h.CountNo" & _
            " INNER JOIN Item i ON d.ItemCode=i.ItemCode" & _
            " WHERE h.SalesNo IN (SELECT SalesNo FROM Sales WHERE BranchCode = " & CSQ(xBranchCode) & ")" & _
            " AND h.CountDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
            " AND i.ItemCode = " & CSQ(xItemCode) & " )" & _
            " ORDER BY CountDist DESC"
            ret = Execute_Scalar_Integer()
        Catch ex As Exception
            ret = 0
        End Try
        Return ret
    End Function
	''' <summary>
	''' Per-salesman version of the two-source maximum. Unlike Get_Distribution_Branch_Item_All, its
	''' key has no date, so each customer counts once for the whole range.
	''' </summary>
	Friend Function Get_Distribution_Item_All(ByVal xSalesNo As String, ByVal xItemCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer
        Dim ret As Integer = 0
		Try
			cmdText = " ( SELECT COUNT(DISTINCT d.ItemCode + h.CustNo) AS CountDist" & _
            " FROM Transac_Detail d INNER JOIN Transac_Header h ON d.DocNo=h.DocNo AND d.TransacType=h.TransacType" & _
			" WHERE h.TransacType = '3' AND h.DocStatus <> 'C'" & _
			" AND h.SalesNo = " & CSQ(xSalesNo) & _
            " AND h.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
            " AND d.ItemCode = " & CSQ(xItemCode) & " )" & _
			" UNION ( SELECT COUNT(DISTINCT d.ItemCode + h.CustNo) AS CountDist" & _
            " FROM CustStockDetail d INNER JOIN CustStockHeader h ON d.CountNo=h.CountNo" & _
            " INNER JOIN Item i ON d.ItemCode=i.ItemCode" & _
            " WHERE h.SalesNo = " & CSQ(xSalesNo) & _
            " AND h.CountDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
            " AND i.ItemCode = " & CSQ(xItemCode) & " )" & _
			" ORDER BY CountDist DESC"
			ret = Execute_Scalar_Integer()
		Catch ex As Exception
			ret = 0
		End Try
		Return ret
	End Function
#End Region

#Region "CN Return Doc"
    ''' <summary>
    ''' Returns True when no line of the refund has RefundQty different from ReturnedQty, with a
    ''' NULL ReturnedQty treated as 0. A refund number with no lines also gives True.
    ''' </summary>
    Public Function Get_CN_ReturnedCompletely(ByVal iRefundNo As String) As Boolean
        Try
            cmdText = "SELECT COUNT(*) FROM RefundDetail WHERE RefundQty <> ISNULL(ReturnedQty,0) AND RefundNo =" & CSQ(iRefundNo)
            Dim cnt As Integer
            cnt = Execute_Scalar_Integer()
            If cnt = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' After the message the function ends without a Return, so it yields the Boolean
            ' default, False.
            MessageBox.Show(ex.Message, "Get_OB_DeliveredCompletely")
        End Try
    End Function
#End Region

#Region "Ordered Order Doc"
    ''' <summary>
    ''' A line counts as open only while OrderQty exceeds TransferQty (NULL treated as 0), so a line
    ''' transferred beyond its ordered quantity still counts as complete. An order with no lines
    ''' returns True.
    ''' </summary>
    Public Function Get_OB_DeliveredCompletely(ByVal iOrderNo As String) As Boolean
        Try
            cmdText = "SELECT COUNT(*) FROM OrderDetail WHERE OrderQty > ISNULL(TransferQty,0) AND OrderNo =" & CSQ(iOrderNo)
            Dim cnt As Integer
            cnt = Execute_Scalar_Integer()
            If cnt = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Falls through to the default False after showing the error.
            MessageBox.Show(ex.Message, "Get_OB_DeliveredCompletely")
        End Try
    End Function

    ''' <summary>
    ''' True as soon as any line of the order has a positive TransferQty, meaning at least a partial
    ''' delivery. Errors give False after the message.
    ''' </summary>
    Public Function Has_OB_Delivered(ByVal iOrderNo As String) As Boolean
        Try
            cmdText = "SELECT COUNT(*) FROM OrderDetail WHERE ISNULL(TransferQty,0) > 0  AND OrderNo =" & CSQ(iOrderNo)
            Dim cnt As Integer
            cnt = Execute_Scalar_Integer()
            If cnt = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Has_OB_Delivered")
        End Try
    End Function

    ''' <summary>
    ''' Counterpart of Has_OB_Delivered for refunds: True when any line has a positive ReturnedQty.
    ''' </summary>
    Public Function Has_CN_Returned(ByVal iOrderNo As String) As Boolean
        Try
            cmdText = "SELECT COUNT(*) FROM RefundDetail WHERE ISNULL(ReturnedQty,0) > 0  AND RefundNo =" & CSQ(iOrderNo)
            Dim cnt As Integer
            cnt = Execute_Scalar_Integer()
            If cnt = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Has_CN_Returned")
        End Try
    End Function

    ''' <summary>
    ''' Reads TransferQty for one order line, identified by order number, item and Seq together. On
    ''' an error it shows a message and returns the Integer default 0.
    ''' </summary>
    Public Function Get_OB_TransferQty(ByVal iOrderNo As String, ByVal iItemCode As String, ByVal iSeq As Integer) As Integer
        Try
            cmdText = " SELECT d1.TransferQty from OrderDetail d1 WHERE d1.OrderNo = " & CSQ(iOrderNo)
            cmdText &= " AND d1.ItemCode = " & CSQ(iItemCode) & " AND d1.Seq =" & iSeq
            Return Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OB_TransferQty")
        End Try
    End Function

    Public Function Get_OB_Header(ByVal iReqNo As String) As DataSet
        Try
            '-- Req Header --'
            cmdText = "SELECT OrderNo, OrderDate"
            ' DB_DRIVER selects the date syntax. Both branches read the stored 'yyyy/mm/dd' text
            ' and produce a dd/mm/yyyy display column (style 103 on the non-MySQL path).
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText &= ", date_format(STR_TO_DATE(OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS ReqDateDisplay"
                    ' The CASE keeps an empty ShipDate as an empty string instead of passing '' to
                    ' the date conversion.
                    cmdText &= " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
                Case Else
                    cmdText &= ", CONVERT(VARCHAR(10), CAST(OrderDate AS DATETIME), 103) AS ReqDateDisplay"
                    cmdText &= ", (CASE ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
            End Select
            cmdText &= " ,SalesNo, VanNo, ShipDate,OrderStatus,last_modified"
            cmdText &= " ,CompanyID,BranchCode,CustNo,TotalBeforeDisc,DiscPerAmt,DiscBaht,TotalCoupon,TotalUseDisc,CustDisc,NetTotal,OverCreditAmt FROM OrderHeader"
            cmdText &= " WHERE OrderNo = " & CSQ(iReqNo)
            Dim ds As New DataSet
            ' The result table is named "OBHeader", and callers look it up in the returned DataSet
            ' by that name.
            Fill_DataSet(ds, "OBHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read OrderHeader)!" & vbCrLf & ex.Message, _
           "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Callers get Nothing on failure, so they must check for it before touching the
            ' DataSet.
            Return Nothing
        End Try
    End Function
#End Region

#Region "Changed RV No."
    Public Function Get_PreCN_Header(ByVal iReqNo As String) As DataSet
        Try
            '-- Req Header --'
            cmdText = "SELECT * "
            ' Adds the same dd/mm/yyyy display column as Get_OB_Header, built from RefundDate,
            ' next to every RefundHeader column.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText &= ", date_format(STR_TO_DATE(RefundDate,'%Y/%m/%d'),'%d/%m/%Y') AS ReqDateDisplay"
                Case Else
                    cmdText &= ", CONVERT(VARCHAR(10), CAST(RefundDate AS DATETIME), 103) AS ReqDateDisplay"
            End Select
            cmdText &= " FROM RefundHeader"
            cmdText &= " WHERE RefundNo = " & CSQ(iReqNo)
            Dim ds As New DataSet
            ' The table is named "Header" here, unlike "OBHeader" in Get_OB_Header.
            Fill_DataSet(ds, "Header")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader)!" & vbCrLf & ex.Message, _
           "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns "" when the query fails, after showing the error message.
    ''' </summary>
    Public Function Get_PreCN_Status(ByVal iDocNo As String) As String
        Dim refundStatus As String = ""
        Try
            cmdText = " SELECT RefundStatus from RefundHeader WHERE RefundNo = " & CSQ(iDocNo)
            refundStatus = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_PreCN_Status")
        End Try
        Return refundStatus
    End Function
#End Region

#Region " OrderBook "
    ''' <summary>
    ''' Returns "" when the query fails, so an empty status can mean either a failed read or an
    ''' empty value.
    ''' </summary>
    Public Function Get_OB_OrderStatus(ByVal iOrderNo As String) As String
        Dim orderStatus As String = ""
        Try
            cmdText = " SELECT OrderStatus from OrderHeader WHERE OrderNo = " & CSQ(iOrderNo)
            orderStatus = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OB_OrderStatus")
        End Try
        Return orderStatus
    End Function

    ''' <summary>
    ''' Reads OrderQty for one order line, keyed the same way as Get_OB_TransferQty. Errors return 0
    ''' after a message.
    ''' </summary>
    Public Function Get_OB_BookedQty(ByVal iOrderNo As String, ByVal iItemCode As String, ByVal iSeq As Integer) As Integer
        Try
            cmdText = " SELECT d1.OrderQty from OrderDetail d1 WHERE d1.OrderNo = " & CSQ(iOrderNo)
            cmdText &= " AND d1.ItemCode = " & CSQ(iItemCode) & " AND d1.Seq =" & iSeq
            Return Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OB_TransferQty")
        End Try
    End Function
#End Region

#Region "CreateFrom_OB"
    Public Function GetTransacDetailByDocNo_CreateFrom_OB(ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            ' The correlated subquery finds the source order through the header's RefNo and
            ' matches OrderDetail.Seq against td.SuggestQty. On a document created from an order,
            ' SuggestQty must therefore hold the order line's Seq; otherwise TransferQty comes
            ' back NULL.
            cmdText = "SELECT td.*, i.ItemDesc, td.IsFree, u.UnitName, (SELECT d1.TransferQty from OrderDetail d1 WHERE d1.OrderNo = th.RefNo AND d1.ItemCode = td.ItemCode AND d1.Seq = td.SuggestQty) AS TransferQty " & _
            " FROM Transac_Detail td INNER JOIN Transac_Header th ON td.DocNo = th.DocNo AND td.TransacType = th.TransacType " & _
            " INNER JOIN Item i ON td.ItemCode = i.ItemCode INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
            " WHERE td.DocNo = " & CSQ(iDocNo) & " AND td.TransacType = " & CSQ(iDocType) & " ORDER BY td.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "TransacDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & ex.Message, _
            "GetTransacDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region

#Region "CreateFrom_CN"
    Public Function GetTransacDetailByDocNo_CreateFrom_CN(ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            ' Same lookup as the order version, but it reads ReturnedQty from RefundDetail through
            ' RefNo. Here too, td.SuggestQty has to carry the refund line's Seq.
            cmdText = "SELECT td.*, i.ItemDesc, td.IsFree, u.UnitName, (SELECT d1.ReturnedQty from RefundDetail d1 WHERE d1.RefundNo = th.RefNo AND d1.ItemCode = td.ItemCode AND d1.Seq = td.SuggestQty) AS ReturnedQty " & _
            " FROM Transac_Detail td INNER JOIN Transac_Header th ON td.DocNo = th.DocNo AND td.TransacType = th.TransacType " & _
            " INNER JOIN Item i ON td.ItemCode = i.ItemCode INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
            " WHERE td.DocNo = " & CSQ(iDocNo) & " AND td.TransacType = " & CSQ(iDocType) & " ORDER BY td.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "TransacDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & ex.Message, _
            "GetTransacDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Unlike the DataSet readers, this returns the DataTable it created even on failure, so
    ''' callers get an empty table instead of Nothing.
    ''' </summary>
    Public Function Get_OB_OrderDetail_byRecord(ByVal iOrderNo As String, ByVal iItemCode As String, ByVal iSeq As Integer) As DataTable
        Dim dt As New DataTable
        Try
            cmdText = "select * from orderDetail where OrderNo =" & CSQ(iOrderNo)
            cmdText &= " and ItemCode =" & CSQ(iItemCode)
            cmdText &= " and Seq =" & CStr(iSeq)
            Fill_DataTable(dt, "OrderDetailItemOB")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OrderDetail_OB_byRecord")
        End Try
        Return dt
    End Function
End Class
