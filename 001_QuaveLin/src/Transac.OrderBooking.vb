' Reads booking orders, refund notes and sales documents from the database for the order-booking
' and credit-note screens: status checks, quantities, header and detail DataSets, and per-item
' distribution counts. Every method follows the same pattern. It builds a query in the inherited
' sql member (VB treats Sql and sql as the same name) and then calls a Database helper that takes
' no query argument, so the text must be complete before that call. Lookup values are wrapped with
' CSQ, while integer Seq values are concatenated directly. Most failures are caught, shown in a
' MessageBox or swallowed, and turned into a default return value.
Option Explicit On

Partial Public Class Transac
    Inherits Database

    ''' <summary>
    ''' Counts how many distinct customers bought one item from one salesperson within a date range,
    ''' using only type '3' documents whose status is not 'C'. ItemCode is fixed by the filter, so
    ''' the concatenated key varies only by CustNo. For example, three invoices to two customers
    ''' give 2. Any exception yields 0.
    ''' </summary>
    Friend Function Get_Distribution_Item(ByVal xSalesNo As String, ByVal xItemCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer
        Dim mCount As Integer = 0
        Try
            ' BETWEEN includes both bounds and compares the values exactly as passed, so the
            ' bounds must use the same form as the stored DocDate strings.
            Sql = " SELECT COUNT(DISTINCT CONCAT(d.ItemCode, '', h.CustNo))" & _
                    " FROM Transac_Detail d" & _
                    " INNER JOIN Transac_Header h ON d.DocNo=h.DocNo AND d.TransacType=h.TransacType" & _
                    " WHERE h.TransacType = '3' AND h.DocStatus <> 'C'" & _
                    " AND h.SalesNo = " & CSQ(xSalesNo) & _
                    " AND h.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
                    " AND d.ItemCode = " & CSQ(xItemCode)
            mCount = Execute_Scalar_Integer(False)
        Catch ex As Exception
            mCount = 0
        End Try
        Return mCount
    End Function

    ''' <summary>
    ''' Branch-wide counterpart that adds the date to the distinct key, so a customer seen on two
    ''' different days counts twice. It combines invoice lines with customer stock-count lines for
    ''' every salesperson in the branch.
    ''' </summary>
    Friend Function Get_Distribution_Branch_Item_All(ByVal xBranchCode As String, ByVal xItemCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer
        Dim mCount As Integer = 0
        Try
            ' UNION removes duplicate rows, so equal counts collapse into one row. ORDER BY
            ' CountDist DESC puts the larger count first. For example, invoices giving 3 and stock
            ' counts giving 5 produce rows 5 then 3.
            Sql = " ( SELECT COUNT(DISTINCT CONCAT(d.ItemCode, '', h.CustNo, '', h.DocDate)) AS CountDist" & _
                    " FROM Transac_Detail d" & _
                    " INNER JOIN Transac_Header h ON d.DocNo=h.DocNo AND d.TransacType=h.TransacType" & _
                    " WHERE h.TransacType = '3' AND h.DocStatus <> 'C'" & _
                    " AND h.BranchCode = " & CSQ(xBranchCode) & _
                    " AND h.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
                    " AND d.ItemCode = " & CSQ(xItemCode) & _
                    " )" & _
                    " UNION" & _
                    " ( SELECT COUNT(DISTINCT CONCAT(d.ItemCode, '', h.CustNo, '', h.CountDate)) AS CountDist" & _
                    " FROM CustStockDetail d" & _
                    " INNER JOIN CustStockHeader h ON d.CountNo=h.CountNo" & _
                    " INNER JOIN Item i ON d.ItemCode=i.ItemCode" & _
                    " WHERE h.SalesNo IN (SELECT SalesNo FROM Sales WHERE BranchCode = " & CSQ(xBranchCode) & ")" & _
                    " AND h.CountDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
                    " AND i.ItemCode = " & CSQ(xItemCode) & _
                    " )" & _
                    " ORDER BY CountDist DESC"
            mCount = Execute_Scalar_Integer(False)
        Catch ex As Exception
            mCount = 0
        End Try
        Return mCount
    End Function

    ''' <summary>
    ''' Same two-source count as the branch version, but for one salesperson and without the date in
    ''' the key. Each source therefore counts distinct customers for the item.
    ''' </summary>
    Friend Function Get_Distribution_Item_All(ByVal xSalesNo As String, ByVal xItemCode As String, ByVal xFromDate As String, ByVal xToDate As String) As Integer
        Dim mCount As Integer = 0
        Try
            Sql = " ( SELECT COUNT(DISTINCT CONCAT(d.ItemCode, '', h.CustNo)) AS CountDist" & _
                    " FROM Transac_Detail d" & _
                    " INNER JOIN Transac_Header h ON d.DocNo=h.DocNo AND d.TransacType=h.TransacType" & _
                    " WHERE h.TransacType = '3' AND h.DocStatus <> 'C'" & _
                    " AND h.SalesNo = " & CSQ(xSalesNo) & _
                    " AND h.DocDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
                    " AND d.ItemCode = " & CSQ(xItemCode) & _
                    " )" & _
                    " UNION" & _
                    " ( SELECT COUNT(DISTINCT CONCAT(d.ItemCode, '', h.CustNo)) AS CountDist" & _
                    " FROM CustStockDetail d" & _
                    " INNER JOIN CustStockHeader h ON d.CountNo=h.CountNo" & _
                    " INNER JOIN Item i ON d.ItemCode=i.ItemCode" & _
                    " WHERE h.SalesNo = " & CSQ(xSalesNo) & _
                    " AND h.CountDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & _
                    " AND i.ItemCode = " & CSQ(xItemCode) & _
                    " )" & _
                    " ORDER BY CountDist DESC"
            mCount = Execute_Scalar_Integer(False)
        Catch ex As Exception
            mCount = 0
        End Try
        Return mCount
    End Function

    ''' <summary>
    ''' Returns True when no refund line has RefundQty different from ReturnedQty, with a NULL
    ''' ReturnedQty read as 0. A refund with no lines at all therefore counts as complete. If the
    ''' query throws, the message is shown and the function falls through to the default False.
    ''' </summary>
    Public Function Get_CN_ReturnedCompletely(ByVal iRefundNo As String) As Boolean
        Try
            sql = "SELECT COUNT(*) FROM RefundDetail WHERE RefundQty <> IFNULL(ReturnedQty,0) AND RefundNo =" & CSQ(iRefundNo)
            If Execute_Scalar_Integer(False) = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OB_DeliveredCompletely")
        End Try
    End Function

    Public Function Get_OB_DeliveredCompletely(ByVal iOrderNo As String) As Boolean
        Try
            sql = "SELECT COUNT(*) FROM OrderDetail WHERE OrderQty > IFNULL(TransferQty,0) AND OrderNo =" & CSQ(iOrderNo)
            If Execute_Scalar_Integer(False) = 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OB_DeliveredCompletely")
        End Try
    End Function

    ''' <summary>
    ''' True as soon as any line of the order has a positive transferred quantity, meaning delivery
    ''' has at least started. Used together with Get_OB_DeliveredCompletely, it separates untouched,
    ''' partial and finished orders.
    ''' </summary>
    Public Function Has_OB_Delivered(ByVal iOrderNo As String) As Boolean
        Try
            sql = "SELECT COUNT(*) FROM OrderDetail WHERE IFNULL(TransferQty,0) > 0  AND OrderNo =" & CSQ(iOrderNo)
            If Execute_Scalar_Integer(False) = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Has_OB_Delivered")
        End Try
    End Function

    ''' <summary>
    ''' Refund-note counterpart of Has_OB_Delivered. It is True when any line of the refund has
    ''' ReturnedQty above 0, with NULL read as 0.
    ''' </summary>
    Public Function Has_CN_Returned(ByVal iOrderNo As String) As Boolean
        Try
            sql = "SELECT COUNT(*) FROM RefundDetail WHERE IFNULL(ReturnedQty,0) > 0  AND RefundNo =" & CSQ(iOrderNo)
            If Execute_Scalar_Integer(False) = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Has_CN_Returned")
        End Try
    End Function

    ''' <summary>
    ''' Reads the transferred quantity of one order line, identified by order number, item code and
    ''' Seq together. On an exception the Integer default 0 is returned.
    ''' </summary>
    Public Function Get_OB_TransferQty(ByVal iOrderNo As String, ByVal iItemCode As String, ByVal iSeq As Integer) As Integer
        Try
            sql = " SELECT d1.TransferQty from OrderDetail d1 WHERE d1.OrderNo = " & CSQ(iOrderNo)
            sql &= " AND d1.ItemCode = " & CSQ(iItemCode) & " AND d1.Seq =" & iSeq
            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OB_TransferQty")
        End Try
    End Function

    ''' <summary>
    ''' Loads one order header into table OBHeader. The two display columns are added in
    ''' day/month/year form, and the SQL for them depends on the configured driver.
    ''' </summary>
    Public Function Get_OB_Header(ByVal iReqNo As String) As DataSet
        Try
            sql = "SELECT OrderNo, OrderDate"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    ' MySQL path: the stored text is parsed as year/month/day and reformatted to
                    ' day/month/year. An empty ShipDate stays empty instead of being parsed.
                    sql &= ", date_format(STR_TO_DATE(OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS ReqDateDisplay"
                    sql &= " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
                Case Else
                    ' Any other driver uses CONVERT style 103, which gives dd/mm/yyyy, after
                    ' casting the stored text to DATETIME. The CASE again keeps an empty ShipDate
                    ' empty.
                    sql &= ", CONVERT(VARCHAR(10), CAST(OrderDate AS DATETIME), 103) AS ReqDateDisplay"
                    sql &= ", (CASE ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
            End Select
            sql &= " ,SalesNo, VanNo, ShipDate,OrderStatus,last_modified,ShipAddr,BranchNo, Note"
            sql &= " ,CompanyID,BranchCode,CustNo,TotalBeforeDisc,DiscPer,DiscPerAmt,DiscBaht,TotalCoupon,TotalUseDisc,CustDisc,ShopTypeDisc,TotalAfterDisc,NetTotal,VatTotal,OverCreditAmt FROM OrderHeader"
            sql &= " WHERE OrderNo = " & CSQ(iReqNo)
            Dim ds As New DataSet
            Fill_DataSet(ds, "OBHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read OrderHeader)!" & vbNewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads a refund header with all its columns plus a day/month/year RefundDate display column,
    ''' using the same driver switch as Get_OB_Header. Returns Nothing on failure.
    ''' </summary>
    Public Function Get_PreCN_Header(ByVal iReqNo As String) As DataSet
        Try
            sql = "SELECT * "
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    sql &= ", date_format(STR_TO_DATE(RefundDate,'%Y/%m/%d'),'%d/%m/%Y') AS ReqDateDisplay"
                Case Else
                    sql &= ", CONVERT(VARCHAR(10), CAST(RefundDate AS DATETIME), 103) AS ReqDateDisplay"
            End Select
            sql &= " FROM RefundHeader"
            sql &= " WHERE RefundNo = " & CSQ(iReqNo)
            Dim ds As New DataSet
            Fill_DataSet(ds, "Header")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader)!" & vbNewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads a sales document header only if it is type '3', has UpdateStk = 1 and has Flag1 =
    ''' 'PC'. Any other document yields an empty Header table rather than an error.
    ''' </summary>
    Public Function Get_PreCN_Invoice_Header(ByVal iDocNo As String) As DataSet
        Try
            sql = "SELECT * "
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    sql &= ", date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS ReqDateDisplay"
                Case Else
                    sql &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS ReqDateDisplay"
            End Select
            sql &= " FROM Transac_Header"
            sql &= " WHERE DocNo = " & CSQ(iDocNo) & " AND TransacType = '3' AND UpdateStk = 1 AND Flag1 = 'PC'"
            Dim ds As New DataSet
            Fill_DataSet(ds, "Header")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Header)!" & vbNewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads every line of a document with the item description, unit name, Factor4 and Weight, in
    ''' Seq order. Lines whose item or unit is missing from the lookup tables are dropped by the
    ''' inner joins.
    ''' </summary>
    Public Function Get_PreCN_Invoice_Detail(ByVal iDocNo As String) As DataSet
        Try
            sql = "SELECT d.*, i.ItemDesc, u.UnitName"
            sql &= " ,i.Factor4,i.Weight"
            sql &= " FROM Transac_Detail d"
            sql &= " INNER JOIN Item i On d.ItemCode = i.ItemCode"
            sql &= " INNER JOIN Unit u On d.UnitCode = u.UnitCode"
            sql &= " WHERE d.DocNo = " & CSQ(iDocNo)
            sql &= " ORDER BY d.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "Detail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read Transac_Detail)!" & vbNewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the refund's status text. It returns an empty string if the query throws; what comes
    ''' back for an unknown refund number depends on Execute_Scalar_String.
    ''' </summary>
    Public Function Get_PreCN_Status(ByVal iDocNo As String) As String
        Dim StrResult As String = ""
        Try
            sql = " SELECT RefundStatus from RefundHeader WHERE RefundNo = " & CSQ(iDocNo)
            StrResult = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_PreCN_Status")
        End Try
        Return StrResult
    End Function

    ''' <summary>
    ''' Order counterpart of Get_PreCN_Status, reading OrderStatus with the same empty-string
    ''' default on an exception.
    ''' </summary>
    Public Function Get_OB_OrderStatus(ByVal iOrderNo As String) As String
        Dim StrResult As String = ""
        Try
            sql = " SELECT OrderStatus from OrderHeader WHERE OrderNo = " & CSQ(iOrderNo)
            StrResult = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OB_OrderStatus")
        End Try
        Return StrResult
    End Function

    ''' <summary>
    ''' Reads the ordered quantity of one order line, matched by order number, item code and Seq.
    ''' With Get_OB_TransferQty, this gives the remaining quantity for a line.
    ''' </summary>
    Public Function Get_OB_BookedQty(ByVal iOrderNo As String, ByVal iItemCode As String, ByVal iSeq As Integer) As Integer
        Try
            sql = " SELECT d1.OrderQty from OrderDetail d1 WHERE d1.OrderNo = " & CSQ(iOrderNo)
            sql &= " AND d1.ItemCode = " & CSQ(iItemCode) & " AND d1.Seq =" & iSeq
            Return Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OB_TransferQty")
        End Try
    End Function

    ''' <summary>
    ''' Loads the lines of a document created from a booking order. The correlated subquery finds
    ''' the source order through th.RefNo and the source line through td.SuggestQty, which is
    ''' compared against the order's Seq. It returns that line's current TransferQty, or NULL when
    ''' no order line matches.
    ''' </summary>
    Public Function GetTransacDetailByDocNo_CreateFrom_OB(ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            sql = "SELECT td.*, i.ItemDesc, td.IsFree, u.UnitName, (SELECT d1.TransferQty from OrderDetail d1 WHERE d1.OrderNo = th.RefNo AND d1.ItemCode = td.ItemCode AND d1.Seq = td.SuggestQty) AS TransferQty " & _
                " FROM Transac_Detail td" & _
                " INNER JOIN Transac_Header th ON td.DocNo = th.DocNo AND td.TransacType = th.TransacType " & _
                " INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                " WHERE td.DocNo = " & CSQ(iDocNo) & " AND td.TransacType = " & CSQ(iDocType) & _
                " ORDER BY td.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "TransacDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbNewLine + ex.Message, "GetTransacDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same shape as the order version, but for documents created from a refund note. The refund is
    ''' found through th.RefNo and its line through td.SuggestQty as the Seq, and the subquery
    ''' returns ReturnedQty.
    ''' </summary>
    Public Function GetTransacDetailByDocNo_CreateFrom_CN(ByVal iDocNo As String, ByVal iDocType As String) As DataSet
        Try
            sql = "SELECT td.*, i.ItemDesc, td.IsFree, u.UnitName, (SELECT d1.ReturnedQty from RefundDetail d1 WHERE d1.RefundNo = th.RefNo AND d1.ItemCode = td.ItemCode AND d1.Seq = td.SuggestQty) AS ReturnedQty " & _
                " FROM Transac_Detail td" & _
                " INNER JOIN Transac_Header th ON td.DocNo = th.DocNo AND td.TransacType = th.TransacType " & _
                " INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                " WHERE td.DocNo = " & CSQ(iDocNo) & " AND td.TransacType = " & CSQ(iDocType) & _
                " ORDER BY td.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "TransacDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbNewLine + ex.Message, "GetTransacDetailByDocNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the raw OrderDetail row or rows for one order line. Unlike the DataSet loaders, it
    ''' returns the empty DataTable created above when the query fails, never Nothing.
    ''' </summary>
    Public Function Get_OB_OrderDetail_byRecord(ByVal iOrderNo As String, ByVal iItemCode As String, ByVal iSeq As Integer) As DataTable
        Dim dt As New DataTable
        Try
            sql = "select * from orderDetail where OrderNo =" & CSQ(iOrderNo)
            sql &= " and ItemCode =" & CSQ(iItemCode)
            sql &= " and Seq =" & iSeq
            Fill_DataTable(dt, "OrderDetailItemOB")
            Return dt
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get_OrderDetail_OB_byRecord")
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Loads only the refund lines that still differ from their returned quantity, which is the
    ''' same condition Get_CN_ReturnedCompletely counts. When that method returns True, this DataSet
    ''' has no rows.
    ''' </summary>
    Public Function Get_PreCN_DetailByDocNo(ByVal iReqNo As String) As DataSet
        Try
            sql = "SELECT rd.*, i.ItemDesc, u.UnitName"
            sql &= " ,i.Factor4,i.Weight"
            sql &= " FROM RefundDetail rd"
            sql &= " INNER JOIN Item i On rd.ItemCode = i.ItemCode"
            sql &= " INNER JOIN Unit u On rd.UnitCode = u.UnitCode"
            sql &= " WHERE  rd.RefundQty <> IFNULL(rd.ReturnedQty,0) AND rd.RefundNo = " & CSQ(iReqNo)
            sql &= " ORDER BY rd.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "Detail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read Detail)!" & vbNewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads only the order lines whose OrderQty differs from TransferQty, with NULL read as 0. A
    ''' line that is fully transferred drops out, so this lists what is still open for delivery.
    ''' </summary>
    Public Function Get_OB_DetailByDocNo(ByVal iReqNo As String) As DataSet
        Try
            sql = "SELECT rd.*, i.ItemDesc, u.UnitName"
            sql &= " ,i.Factor4,i.Weight"
            sql &= " FROM OrderDetail rd"
            sql &= " INNER JOIN Item i On rd.ItemCode = i.ItemCode"
            sql &= " INNER JOIN Unit u On rd.UnitCode = u.UnitCode"
            sql &= " WHERE rd.OrderQty <> IFNULL(rd.TransferQty,0) AND rd.OrderNo = " & CSQ(iReqNo)
            sql &= " ORDER BY rd.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "OBDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ReqDetail)!" & vbNewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads every line of the order regardless of transferred quantity, into the same OBDetail
    ''' table name as the open-lines loader. Callers can therefore bind either result the same way.
    ''' </summary>
    Public Function Get_OB_DetailByDocNo_View_ALL(ByVal iReqNo As String) As DataSet
        Try
            sql = "SELECT rd.*, i.ItemDesc, u.UnitName"
            sql &= " ,i.Factor4,i.Weight"
            sql &= " FROM OrderDetail rd"
            sql &= " INNER JOIN Item i On rd.ItemCode = i.ItemCode"
            sql &= " INNER JOIN Unit u On rd.UnitCode = u.UnitCode"
            sql &= " WHERE rd.OrderNo = " & CSQ(iReqNo)
            sql &= " ORDER BY rd.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "OBDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read ReqDetail)!" & vbNewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads every refund line regardless of returned quantity, into the same Detail table name
    ''' used by Get_PreCN_DetailByDocNo.
    ''' </summary>
    Public Function Get_CN_DetailByDocNo_View_ALL(ByVal iRefundNo As String) As DataSet
        Try
            sql = "SELECT rd.*, i.ItemDesc, u.UnitName"
            sql &= " ,i.Factor4,i.Weight"
            sql &= " FROM RefundDetail rd"
            sql &= " INNER JOIN Item i On rd.ItemCode = i.ItemCode"
            sql &= " INNER JOIN Unit u On rd.UnitCode = u.UnitCode"
            sql &= " WHERE rd.RefundNo = " & CSQ(iRefundNo)
            sql &= " ORDER BY rd.Seq"
            Dim ds As New DataSet
            Fill_DataSet(ds, "Detail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read Detail)!" & vbNewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's DataSet with the order's lines under table name OrderDetail_OB and
    ''' returns that same DataSet. Calling this and GetOrderHeader_For_Create_Invoice with one
    ''' DataSet gives distinct table names for detail and header. On an exception the return value
    ''' is Nothing, even though ds still refers to the caller's DataSet.
    ''' </summary>
    Public Function GetOrderDetail_For_Create_Invoice(ByVal iOrderNo As String, ByRef ds As DataSet) As DataSet
        Try
            sql = "select * from orderDetail where orderNo =" & CSQ(iOrderNo) & " order by Seq"
            Fill_DataSet(ds, "OrderDetail_OB")
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetOrderHeader_For_Create_Invoice")
        End Try
    End Function

    ''' <summary>
    ''' Header half of the invoice-creation pair. It fills the shared DataSet under table name
    ''' OrderHeader_OB, returns it, and returns Nothing after showing the message if the query
    ''' fails.
    ''' </summary>
    Public Function GetOrderHeader_For_Create_Invoice(ByVal iOrderNo As String, ByRef ds As DataSet) As DataSet
        Try
            sql = "select * from orderheader where orderNo =" & CSQ(iOrderNo)
            Fill_DataSet(ds, "OrderHeader_OB")
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetOrderHeader_For_Create_Invoice")
        End Try
    End Function

End Class
