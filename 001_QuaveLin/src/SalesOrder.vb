''' <summary>
''' Reads and updates sales orders. Each method writes a SQL statement into the inherited command
''' text through mSQL, then calls an inherited fill or execute method to run it. Header queries
''' choose their date-formatting SQL by LANRERO.DB_DRIVER: MySQL functions for "MySQL ODBC" and SQL
''' Server CONVERT styles for anything else. Several header queries narrow their rows by appending
''' branch and sales conditions built from Login_Account. Detail, coupon and must-sell detail
''' queries each take one OrderNo, matching the OrderNo column the header queries return. Errors are
''' shown in a message box and come back as Nothing, False, 0 or the unchanged DataSet rather than
''' being thrown.
''' </summary>
Public Class SalesOrder

    Inherits Database
    ''' <summary>
    ''' Reads and writes the inherited command text. The fill and execute calls below take no SQL
    ''' argument, so whatever was last assigned here is what runs, and each method must finish
    ''' building its statement before calling them.
    ''' </summary>
    Private Property mSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' Shared result flag for the Filter_Security_Branch1, Filter_Security_Sales and
    ''' Export_Document methods. Each of those assigns it on every path before returning it, so no
    ''' value carries over from an earlier call.
    ''' </summary>
    Private myResult As Boolean
    ''' <summary>
    ''' Marks one order as cancelled by setting OrderStatus to 'C' and Note to 'CP'. It matches on
    ''' both salesperson and order number, so the same OrderNo under another SalesNo is left
    ''' unchanged.
    ''' </summary>
    Function Cancel_OB(ByVal iSalesNo As String, ByVal iDocNo As String) As Boolean
        Try
            mSQL = "update orderHeader SET OrderStatus ='C' ,Note= 'CP' where SalesNo= " & CSQ(iSalesNo)
            mSQL += " and OrderNo =" & CSQ(iDocNo)
            ' Returns True only when at least one row was updated, so an unknown order or
            ' salesperson pair gives False.
            If Execute_NonQuery(False) > 0 Then Return True
            Return False
        Catch ex As Exception
            ' After the message, execution leaves the function without a Return, so the caller
            ' receives False, the Boolean default.
            MessageBox.Show(ex.Message, "Cancel_OB")
        End Try
    End Function
    ''' <summary>
    ''' Lists one salesperson's orders, with customer names, for a lookup. OrderDate must fall
    ''' between the two bounds, which are passed as quoted strings. The MySQL branch parses
    ''' OrderDate as yyyy/mm/dd text, so the bounds should use that same form for Between to order
    ''' them correctly.
    ''' </summary>
    Public Function GetSalesOrderForLookup(ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            mSQL = "SELECT o.OrderNo, o.OrderDate, o.CustNo, c.CustName, o.OrderStatus, o.DirectShip"

            ' Adds a dd/mm/yyyy display copy of OrderDate. MySQL parses the stored yyyy/mm/dd text
            ' and reformats it, while SQL Server style 103 gives the same layout. Any driver
            ' string other than "MySQL ODBC" takes the SQL Server form.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    mSQL = mSQL & ", date_format(STR_TO_DATE(OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS OrderDate_Display"
                Case Else
                    mSQL = mSQL & ", CONVERT(VARCHAR(10), CAST(OrderDate AS DATETIME), 103) AS OrderDate_Display"
            End Select
            mSQL = mSQL & " FROM OrderHeader o INNER JOIN Customer c ON o.CustNo = c.CustNo " & _
                        "WHERE o.SalesNo = " & CSQ(iSalesNo) & " AND (o.OrderDate Between " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & ") " & _
                        "ORDER BY o.OrderNo"

            Dim rst As New DataTable("SalesOrder")
            Fill_DataTable(rst, "SalesOrder")
            Return rst
        Catch Ex As Exception
            MessageBox.Show("Could not read SalesOrder data!" & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On a failed read the message is shown and Nothing is returned, so callers must test
            ' for Nothing before using the table.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads order headers for all salespeople within a date window, chosen by xByDocument. True
    ''' compares the stored OrderDate; False compares document_modified rendered as yyyy/mm/dd text.
    ''' The result also gets a ShopTypeCode column computed on the client after the fill.
    ''' </summary>
    Public Function GetOrderHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            ' Discount is the sum of five header discount fields; for example CustDisc 10,
            ' ShopTypeDisc 5, DiscPerAmt 20, DiscBaht 0 and DiscComboSet 15 give 50. Both shop
            ' type codes are selected under separate aliases so the computed column below can
            ' choose between them.
            mSQL = "SELECT  h.SalesNo, h.OrderNo, h.OrderDate, h.OrderTime, h.ShipDate, h.CustNo, c.CustName, c.OneTime, " & _
                   "h.TotalBeforeDisc, (h.CustDisc+  h.ShopTypeDisc + h.DiscPerAmt + h.DiscBaht + h.DiscComboSet) As Discount, h.TotalCoupon, h.TotalAfterDisc, h.VatTotal, h.NetTotal, h.OrderStatus, h.Latitude, h.Longtitude, h.SatelliteTime , h.SlipNo , h.VanNo, c.ShoptypeCode as C_shoptypecode, onetime.ShopTypeCode as onetime_shoptypecode , h.AccountNo, h.TransferAmt"

            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    ' The ShipDate CASE keeps an empty ShipDate as an empty string instead of
                    ' passing '' to the date conversion.
                    mSQL = mSQL & " , date_format(STR_TO_DATE(OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS OrderDateDisplay" & _
                                  " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay" & _
                                  " , date_format(STR_TO_DATE(SlipDate,'%Y/%m/%d'),'%d/%m/%Y') AS SlipDateDisplay"

                Case Else
                    ' SQL Server style 103 yields dd/mm/yyyy. The CAST needs the stored text to
                    ' convert to DATETIME; if it cannot, the query fails and the catch returns
                    ' Nothing.
                    mSQL = mSQL & ", CONVERT(VARCHAR(10), CAST(OrderDate AS DATETIME), 103) AS OrderDateDisplay" & _
                                  ", (CASE ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay" & _
                                  ", CONVERT(VARCHAR(10), CAST(SlipDate AS DATETIME), 103) AS SlipDateDisplay"
            End Select
            ' The LEFT JOIN to CustOneTime matches on SalesNo and on OrderNo against DocNo. Orders
            ' without a one-time customer record still appear, with NULL in the onetime columns.
            mSQL = mSQL & " , h.ShipAddr, h.Note" & _
                          " FROM OrderHeader h" & _
                          " INNER JOIN Customer c ON h.CustNo = c.CustNo" & _
                           " LEFT JOIN CustOneTime onetime ON h.SalesNo = onetime.SalesNo AND h.OrderNo = onetime.DocNo"
            If xByDocument Then
                mSQL += " WHERE h.OrderDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        ' document_modified is formatted to yyyy/mm/dd before comparing, so its
                        ' time part cannot push rows modified later on the last day of the range
                        ' outside the bounds. Both bounds must therefore be given as yyyy/mm/dd
                        ' text.
                        mSQL = mSQL & " WHERE date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        mSQL = mSQL & " WHERE CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            ' False is passed as WHERE_Condition because the statement already has a WHERE, so
            ' appended conditions must start with AND. Filter_Security_Sales runs only when
            ' Filter_Security_Branch returns True.
            If Filter_Security_Branch(mSQL, False, "h.") Then Filter_Security_Sales(mSQL, False, "h.")

            ' ORDER BY must follow every WHERE condition, including those the security filters
            ' append, which is why it is added last.
            mSQL = mSQL & " ORDER BY h.SalesNo, h.OrderNo"

            Dim rst As New DataTable("OrderHeader")
            Fill_DataTable(rst, "OrderHeader")


            ' This column is added after Fill_DataTable so its expression can reference the two
            ' loaded shop type columns. ISNULL in a DataColumn expression takes the one-time
            ' customer's shop type when present and otherwise falls back to the customer's own;
            ' for example, onetime NULL and C_shoptypecode 'R' give 'R'.
            Dim myCol As New DataColumn
            myCol.ColumnName = "ShopTypeCode"
            myCol.Caption = "ShopTypeCode"
            myCol.Expression = "ISNULL(onetime_shoptypecode,C_shoptypecode)"
            rst.Columns.Add(myCol)

            Return rst
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Runs the same header query as GetOrderHeaderByTime but for one salesperson. No security
    ''' filter is appended here; rows are limited only by iSalesNo and the date window.
    ''' </summary>
    Public Function GetOrderHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            mSQL = "SELECT  h.SalesNo, h.OrderNo, h.OrderDate, h.OrderTime, h.ShipDate, h.CustNo, c.CustName, c.OneTime, " & _
                   "h.TotalBeforeDisc, (h.CustDisc+  h.ShopTypeDisc + h.DiscPerAmt + h.DiscBaht + h.DiscComboSet) As Discount, h.TotalCoupon, h.TotalAfterDisc, h.VatTotal, h.NetTotal, h.OrderStatus, h.Latitude, h.Longtitude, h.SatelliteTime , h.SlipNo , h.VanNo, c.ShoptypeCode as C_shoptypecode, onetime.ShopTypeCode as onetime_shoptypecode , h.AccountNo, h.TransferAmt "


            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    mSQL = mSQL & " , date_format(STR_TO_DATE(OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS OrderDateDisplay" & _
                                  " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay" & _
                                    " , date_format(STR_TO_DATE(SlipDate,'%Y/%m/%d'),'%d/%m/%Y') AS SlipDateDisplay"
                Case Else
                    mSQL = mSQL & ", CONVERT(VARCHAR(10), CAST(h.OrderDate AS DATETIME), 103) AS OrderDateDisplay" & _
                                  ", (CASE h.ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(h.ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay" & _
                                  ", CONVERT(VARCHAR(10), CAST(SlipDate AS DATETIME), 103) AS SlipDateDisplay"
            End Select
            mSQL = mSQL & " , h.ShipAddr, h.Note" & _
                          " FROM OrderHeader h " & _
                          "INNER JOIN Customer c ON h.CustNo = c.CustNo" & _
                          " LEFT JOIN CustOneTime onetime ON h.SalesNo = onetime.SalesNo AND h.OrderNo = onetime.DocNo" & _
                          " WHERE h.SalesNo = " & CSQ(iSalesNo)
            ' The SalesNo test already opened the WHERE, so both date forms here join with AND.
            If xByDocument Then
                mSQL += " AND h.OrderDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        mSQL = mSQL & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        mSQL = mSQL & " AND CONVERT(VARCHAR(10), document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            mSQL = mSQL & " ORDER BY h.SalesNo, h.OrderNo"

            Dim rst As New DataTable("OrderHeader")
            Fill_DataTable(rst, "OrderHeader")

            ' The computed ShopTypeCode column is added after the fill, as in
            ' GetOrderHeaderByTime, because its expression needs both loaded code columns.
            Dim myCol As New DataColumn

            myCol.ColumnName = "ShopTypeCode"
            myCol.Caption = "ShopTypeCode"
            myCol.Expression = "ISNULL(onetime_shoptypecode,C_shoptypecode)"
            rst.Columns.Add(myCol)

            Return rst
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns all lines of one order in Seq order. OrderQtyDisplay converts the stored quantity
    ''' into the line's unit; for example OrderQty 24 with UnitFactor 12 gives 2. Discount adds five
    ''' line discount fields. The inner joins to Item and Unit drop any line whose ItemCode or
    ''' UnitCode has no matching row.
    ''' </summary>
    Function GetOrderDetailByOrderNo(ByVal iOrderNo As String) As DataTable
        Try
            mSQL = "SELECT td.OrderNo, td.Seq, " & _
                        "td.ItemCode, i.ItemDesc, td.IsFree, td.OrderQty, (td.OrderQty / td.UnitFactor) as OrderQtyDisplay, td.UnitCode, u.UnitName, " & _
                        "td.Price, td.Amount, (td.ItemDisc + td.AvgGroupDisc + td.FreeItemDisc + td.FreeAvgGroupDisc + td.AvgDiscComboSet) As Discount, NetAmount, td.Cost, td.VatAmount " & _
                    "FROM OrderDetail td " & _
                    "INNER JOIN Item i ON (td.ItemCode = i.ItemCode) " & _
                    "INNER JOIN Unit u ON (td.UnitCode = u.UnitCode) " & _
                    "WHERE td.OrderNo = " & CSQ(iOrderNo) & " " & _
                    "ORDER BY td.Seq"

            Dim rst As New DataTable("OrderDetail")
            Fill_DataTable(rst, "OrderDetail")

            Return rst
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderDetail data!" & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns the coupon lines of one order, joined to Coupon for the description and ordered by
    ''' Seq. A coupon code with no Coupon row is dropped by the inner join.
    ''' </summary>
    Public Function GetOrderDetailCouponByOrderNo(ByVal iOrderNo As String) As DataTable
        Try
            mSQL = " SELECT D.Seq, D.CouponCode, C.CouponDesc, D.CouponQty, D.Value, D.Amount " & _
                    "FROM OrderDetailCoupon D INNER JOIN Coupon C ON (D.CouponCode = C.CouponCode) " & _
                    "WHERE D.OrderNo = " & CSQ(iOrderNo) & " ORDER BY D.Seq"

            Dim rst As New DataTable("OrderDetailCoupon")
            Fill_DataTable(rst, "OrderDetailCoupon")

            Return rst
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderDetail data!" & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns the header of one order by OrderNo, with the customer name and dd/mm/yyyy display
    ''' dates for order and ship date. The table is empty when the order, or its customer through
    ''' the inner join, is not found.
    ''' </summary>
    Function GetOrderHeader(ByVal iOrderNo As String) As DataTable
        Try
            mSQL = "SELECT o.OrderNo, o.OrderDate, o.ShipDate, o.CustNo, c.CustName, o.OrderStatus, o.DirectShip"

            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    mSQL = mSQL & " , date_format(STR_TO_DATE(OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS OrderDate_Display" & _
                            " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDate_Display"
                Case Else
                    mSQL = mSQL & ", CONVERT(VARCHAR(10), CAST(OrderDate AS DATETIME), 103) As OrderDate_Display" & _
                                  ", (CASE ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDate_Display"
            End Select
            mSQL = mSQL & " FROM OrderHeader o INNER JOIN Customer c ON o.CustNo = c.CustNo " & _
                        "WHERE o.OrderNo = " & CSQ(iOrderNo)

            Dim rst As New DataTable("OrderHeader")
            Fill_DataTable(rst, "OrderHeader")

            Return rst
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a line summary for one order. OrderQty here is already divided by UnitFactor, so it
    ''' is in the line's unit rather than the stored quantity, and ItemPoint and GroupPoint are
    ''' included. No ORDER BY is given, so row order is whatever the database returns.
    ''' </summary>
    Function GetOrderDetail(ByVal iOrderNo As String) As DataTable
        Try
            mSQL = "SELECT o.OrderNo, o.Seq, o.IsFree, " & _
                        "o.ItemCode, i.ItemDesc, (o.OrderQty / o.UnitFactor) As OrderQty, u.UnitName, " & _
                        "o.NetAmount, o.ItemPoint, o.GroupPoint " & _
                    "FROM OrderDetail o " & _
                    "INNER JOIN Item i ON o.ItemCode = i.ItemCode " & _
                    "INNER JOIN Unit u ON o.UnitCode = u.UnitCode " & _
                    "WHERE o.OrderNo = " & CSQ(iOrderNo)

            Dim rst As New DataTable("OrderDetail")
            Fill_DataTable(rst, "OrderDetail")

            Return rst
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderDetail data!" & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns price-request orders (PriceRequest = 1) for one salesperson, filtered by
    ''' document_modified as yyyy/mm/dd text and never by OrderDate. Discount here sums four header
    ''' fields and leaves out DiscComboSet. PriceListNo is also selected.
    ''' </summary>
    Function GetOrderHeaderPriceRequestBySalesByTime(ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            mSQL = "SELECT  h.SalesNo, h.OrderNo, h.OrderDate, h.OrderTime, h.ShipDate, h.PriceListNo, h.CustNo, c.CustName, c.OneTime, " & _
                   "h.TotalBeforeDisc, (h.CustDisc+  h.ShopTypeDisc + h.DiscPerAmt + h.DiscBaht) As Discount, h.TotalCoupon, h.TotalAfterDisc, h.VatTotal, h.NetTotal, h.OrderStatus, h.Latitude, h.Longtitude, h.SatelliteTime"

            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    mSQL = mSQL & " , date_format(STR_TO_DATE(OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS OrderDateDisplay" & _
                                  " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
                Case Else
                    mSQL = mSQL & ", CONVERT(VARCHAR(10), CAST(h.OrderDate AS DATETIME), 103) AS OrderDateDisplay" & _
                                  ", (CASE h.ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(h.ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
            End Select
            mSQL = mSQL & " FROM OrderHeader h " & _
                          "INNER JOIN Customer c ON h.CustNo = c.CustNo " & _
                          "WHERE h.SalesNo = " & CSQ(iSalesNo) & " AND h.PriceRequest = 1 "

            ' Only the modified-date window is applied, joined with AND after the PriceRequest
            ' test.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    mSQL = mSQL & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Case Else
                    mSQL = mSQL & " AND CONVERT(VARCHAR(10), h.document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End Select

            mSQL = mSQL & " ORDER BY h.SalesNo, h.OrderNo"

            Dim rst As New DataTable("OrderHeader")
            Fill_DataTable(rst, "OrderHeader")
            Return rst
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns price-request orders for all salespeople in the modified-date window, then narrows
    ''' them with the branch and sales security filters. Those filters join with AND because the
    ''' PriceRequest WHERE already exists.
    ''' </summary>
    Function GetOrderHeaderPriceRequestByTime(ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            mSQL = "SELECT  h.SalesNo, h.OrderNo, h.OrderDate, h.OrderTime, h.ShipDate, h.PriceListNo, h.CustNo, c.CustName, c.OneTime, " & _
                   "h.TotalBeforeDisc, (h.CustDisc+  h.ShopTypeDisc + h.DiscPerAmt + h.DiscBaht) As Discount, h.TotalCoupon, h.TotalAfterDisc, h.VatTotal, h.NetTotal, h.OrderStatus, h.Latitude, h.Longtitude, h.SatelliteTime"

            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    mSQL = mSQL & " , date_format(STR_TO_DATE(OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS OrderDateDisplay" & _
                                  " , (CASE h.ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
                Case Else
                    mSQL = mSQL & ", CONVERT(VARCHAR(10), CAST(h.OrderDate AS DATETIME), 103) AS OrderDateDisplay" & _
                                  ", (CASE h.ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(h.ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
            End Select
            mSQL = mSQL & " FROM OrderHeader h INNER JOIN Customer c ON h.CustNo = c.CustNo " & _
                          " WHERE  " & _
                          " h.PriceRequest = 1 "

            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    mSQL = mSQL & " AND date_format(Document_Modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Case Else
                    mSQL = mSQL & " AND CONVERT(VARCHAR(10), h.document_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End Select

            If Filter_Security_Branch(mSQL, False, "h.") Then Filter_Security_Sales(mSQL, False, "h.")

            mSQL = mSQL & " ORDER BY h.SalesNo, h.OrderNo"

            Dim rst As New DataTable("OrderHeader")
            Fill_DataTable(rst, "OrderHeader")

            Return rst
        Catch Ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbNewLine & Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns headers of orders that have at least one OrderDetail_MustSell row, across all
    ''' salespeople. It uses the same xByDocument choice between OrderDate and document_modified.
    ''' The must-sell test is appended with AND after the date WHERE, and the security filters come
    ''' after that.
    ''' </summary>
    Friend Function Select_MustSell_Header(ByVal xByDocument As Boolean, ByVal xFromDate As String, ByVal xToDate As String) As DataTable
        Try
            mSQL = "SELECT  h.SalesNo, h.OrderNo, h.OrderDate, h.OrderTime, h.ShipDate, h.CustNo, c.CustName, c.OneTime, h.TotalBeforeDisc, (h.CustDisc+  h.ShopTypeDisc + h.DiscPerAmt + h.DiscBaht) As Discount, h.TotalCoupon, h.TotalAfterDisc, h.VatTotal, h.NetTotal, h.OrderStatus, h.Latitude, h.Longtitude, h.SatelliteTime"
            Select Case LANRERO.DB_DRIVER()
                Case "MySQL ODBC"
                    mSQL = mSQL & " , date_format(STR_TO_DATE(h.OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS OrderDateDisplay" & _
                                  " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
                Case Else
                    mSQL = mSQL & ", CONVERT(VARCHAR(10), CAST(h.OrderDate AS DATETIME), 103) As OrderDateDisplay" & _
                                  ", (CASE ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
            End Select
            mSQL = mSQL & " FROM OrderHeader h INNER JOIN Customer c ON h.CustNo = c.CustNo"
            If xByDocument = True Then
                mSQL = mSQL & " WHERE h.OrderDate Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
            Else
                Select Case LANRERO.DB_DRIVER()
                    Case "MySQL ODBC"
                        mSQL = mSQL & " WHERE date_format(h.document_modified,'%Y/%m/%d') Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                    Case Else
                        mSQL = mSQL & " WHERE CONVERT(VARCHAR(10), h.document_modified, 111) Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                End Select
            End If
            ' Each order appears once in the result however many must-sell rows it has, because
            ' the test is a membership check on OrderNo.
            mSQL = mSQL & " AND h.OrderNo IN (SELECT DISTINCT OrderNo FROM OrderDetail_MustSell)"
            If Filter_Security_Branch(mSQL, False, "h.") Then Filter_Security_Sales(mSQL, False, "h.")
            mSQL = mSQL & " ORDER BY h.SalesNo, h.OrderNo"
            Dim mDT As New DataTable("OrderHeader")
            Me.Fill_DataTable(mDT, "OrderHeader")
            Return mDT
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "Select_MustSell_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Overload for one salesperson. The SalesNo test opens the WHERE, so both date forms and the
    ''' must-sell test join with AND. No security filter is applied in this overload.
    ''' </summary>
    Friend Function Select_MustSell_Header(ByVal xByDocument As Boolean, ByVal xSalesNo As String, ByVal xFromDate As String, ByVal xToDate As String) As DataTable
        Try
            mSQL = "SELECT  h.SalesNo, h.OrderNo, h.OrderDate, h.OrderTime, h.ShipDate, h.CustNo, c.CustName, c.OneTime, h.TotalBeforeDisc, (h.CustDisc+  h.ShopTypeDisc + h.DiscPerAmt + h.DiscBaht) As Discount, h.TotalCoupon, h.TotalAfterDisc, h.VatTotal, h.NetTotal, h.OrderStatus, h.Latitude, h.Longtitude, h.SatelliteTime"
            Select Case LANRERO.DB_DRIVER()
                Case "MySQL ODBC"
                    mSQL = mSQL & " , date_format(STR_TO_DATE(h.OrderDate,'%Y/%m/%d'),'%d/%m/%Y') AS OrderDateDisplay" & _
                                  " , (CASE ShipDate WHEN '' then '' ELSE date_format(STR_TO_DATE(ShipDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ShipDateDisplay"
                Case Else
                    mSQL = mSQL & ", CONVERT(VARCHAR(10), CAST(h.OrderDate AS DATETIME), 103) As OrderDateDisplay" & _
                                  ", (CASE ShipDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(ShipDate AS DATETIME), 103) END ) AS ShipDateDisplay"
            End Select
            mSQL = mSQL & " FROM OrderHeader h INNER JOIN Customer c ON h.CustNo = c.CustNo" & _
                          " WHERE h.SalesNo = " & CSQ(xSalesNo)
            If xByDocument = True Then
                mSQL = mSQL & " AND h.OrderDate Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
            Else
                Select Case LANRERO.DB_DRIVER()
                    Case "MySQL ODBC"
                        mSQL = mSQL & " AND date_format(h.document_modified,'%Y/%m/%d') Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                    Case Else
                        mSQL = mSQL & " AND CONVERT(VARCHAR(10), h.document_modified, 111) Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                End Select
            End If
            mSQL = mSQL & " AND h.OrderNo IN (SELECT DISTINCT OrderNo FROM OrderDetail_MustSell)"
            mSQL = mSQL & " ORDER BY h.SalesNo, h.OrderNo"
            Dim mDT As New DataTable("OrderHeader")
            Me.Fill_DataTable(mDT, "OrderHeader")
            Return mDT
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_MustSell_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the must-sell items recorded against one order, with their reason text. Only reasons
    ''' of type 'M' are joined; because the join is inner, a must-sell row whose ReasonCode has no
    ''' type 'M' reason is left out.
    ''' </summary>
    Friend Function Select_MustSell_Detail(ByVal xOrderNo As String) As DataTable
        Try
            mSQL = " SELECT D.ItemCode,Item.ItemDesc,R.ReasonDesc" & _
                   " FROM OrderDetail_MustSell D INNER JOIN Item ON (D.ItemCode = Item.ItemCode)"
            mSQL = mSQL & " INNER JOIN Reason R ON (D.ReasonCode = R.ReasonCode AND R.ReasonType ='M')"
            mSQL = mSQL & " WHERE D.OrderNo = " & CSQ(xOrderNo)
            mSQL = mSQL & " ORDER BY D.ItemCode"
            Dim mDT As New DataTable("OrderDetail")
            Me.Fill_DataTable(mDT, "OrderDetail")
            Return mDT
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_MustSell_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Appends a branch restriction to command text passed by reference and also returns the new
    ''' text. The listed admin groups, compared lower-cased and trimmed, get nothing appended.
    ''' Everyone else gets WHERE or AND, as chosen by WHERE_Condition, then the branch subquery
    ''' keyed by EmpCode.
    ''' </summary>
    Friend Function Filter_Security_Branch_OLD(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If WHERE_Condition Then
                        icmdtext = icmdtext & " WHERE"
                    Else
                        icmdtext = icmdtext & " AND"
                    End If
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext = icmdtext & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        ' When UserID or EmpCode is blank, 1 = 0 keeps the statement valid after
                        ' the WHERE or AND already appended while excluding every row.
                        icmdtext = icmdtext & " 1 = 0"
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function
    ''' <summary>
    ''' Follows the same pattern as Filter_Security_Branch_OLD. Non-admin accounts are limited to
    ''' SalesNo values equal to their own EmpCode or belonging to employees whose ManagerNo is that
    ''' EmpCode, one level down.
    ''' </summary>
    Friend Function Filter_Security_Sales_OLD(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If WHERE_Condition Then
                        icmdtext = icmdtext & " WHERE"
                    Else
                        icmdtext = icmdtext & " AND"
                    End If
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext = icmdtext & " SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        icmdtext = icmdtext & " 1 = 0"
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function

    ''' <summary>
    ''' Appends a BranchCode restriction with a table prefix and returns whether it did. Admin
    ''' groups get nothing and False. Every other account gets WHERE or AND plus the EmpOfBranch
    ''' subquery and True. An exception returns False.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    myResult = False
                Case Else
                    If Login_Account.EmpCode.Trim = "" Then
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        ' With EmpCode blank, UserID is used as the EmpCode value for the
                        ' EmpOfBranch lookup.
                        icmdtext = icmdtext & " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"
                    Else
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        icmdtext = icmdtext & " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    End If
                    myResult = True
            End Select
        Catch ex As Exception
            myResult = False
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myResult
    End Function
    ''' <summary>
    ''' Appends a SalesNo restriction covering the account's own EmpCode and its reporting chain.
    ''' Admin groups get nothing and False. Every other group returns True, and an exception returns
    ''' False.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    myResult = False
                Case Else
                    ' With a blank EmpCode nothing is appended, yet the flow still reaches
                    ' myResult = True below.
                    If Login_Account.EmpCode.Trim <> "" Then
                        If WHERE_Condition Then
                            icmdtext = icmdtext & " WHERE"
                        Else
                            icmdtext = icmdtext & " AND"
                        End If
                        ' The nested subqueries follow ManagerNo links four levels down: the
                        ' account itself, its direct reports, their reports, and so on. For
                        ' example, if A manages B, B manages C, C manages D and D manages E,
                        ' logged-in A matches SalesNo A, B, C, D and E. An employee managed by E
                        ' is not matched.
                        icmdtext = icmdtext & " " & iPrefix_Table & " SalesNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ") OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")) OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))) )"
                    End If
                    myResult = True
            End Select
        Catch ex As Exception
            myResult = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myResult
    End Function


#Region "Interface"
    ''' <summary>
    ''' Flags one order as exported and stamps ExportedDate with GETDATE(), which is written here
    ''' without a driver branch. Because of the Export = 0 OR NULL test, an order already flagged is
    ''' not updated again. The row count goes to recordAffect, and the result is True whenever no
    ''' exception occurs, even if zero rows matched.
    ''' </summary>
    Friend Function Export_Document(ByVal xOrderNo As String) As Boolean
        Try
            mSQL = " UPDATE OrderHeader SET Export = 1 ,last_modified = last_modified ,ExportedDate = GETDATE() WHERE OrderNo = " & CSQ(xOrderNo) & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Me.Execute_NonQuery(False)
            myResult = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Export_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            myResult = False
        End Try
        Return myResult
    End Function
    ''' <summary>
    ''' Fills the OrderHeader table of the caller's DataSet with headers whose status is in the
    ''' given list. They are joined to Sales and Customer, with optional district and province
    ''' names. With iModifiedOnly, only orders not yet flagged by Export_Document are returned;
    ''' otherwise there is no date limit. The same DataSet is returned even after an error.
    ''' </summary>
    Friend Function Select_Order_Header(ByRef dsData As DataSet, ByVal iStringDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            mSQL = " SELECT H.OrderNo,H.OrderDate,H.OrderTime,H.SalesNo,H.VanNo,H.CustNo " & _
                   ",H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht" & _
                   " ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount" & _
                   " ,H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.OrderStatus,H.CompanyID,H.BranchCode,H.Note" & _
                   " ,C.OneTime,C.CustName,C.Addr1,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode" & _
                   " ,A.AmphurDesc,P.ProvDesc" & _
                   " ,C.Term" & _
                   " FROM OrderHeader H" & _
                   " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" & _
                   " INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                   " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode AND C.ProvCode = A.ProvCode" & _
                   " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                   " WHERE H.OrderStatus IN (" & Build_Status_List(iStringDocStatus) & ")"
            ' Build_Status_List above turns the comma-separated status text into the IN list,
            ' accepting values with or without their own single quotes.
            If iModifiedOnly = True Then
                mSQL = mSQL & " AND (H.Export = 0 Or H.Export IS NULL)"
            End If
            ' Only the branch restriction is applied here; its Boolean result is ignored and no
            ' sales restriction follows.
            Filter_Security_Branch(mSQL, False, "H.")
            mSQL = mSQL & " ORDER BY H.OrderNo"
            ' Loads into the table named OrderHeader inside dsData. The DataSet is passed ByRef
            ' and the same reference is also returned.
            Fill_DataSet(dsData, "OrderHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Order_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Returns the lines of one order for export. BeforeVat_IV subtracts VatAmount from NetAmount
    ''' and BeforeVat_EV is NetAmount itself; for example, NetAmount 107 with VatAmount 7 gives 100
    ''' and 107. DetailDiscount and myDiscBaht carry the same four-part sum. myDiscPercent is that
    ''' sum over Amount times 100, so 15 over 300 gives 5. NULLIF turns a zero Amount into NULL, so
    ''' the percentage comes back NULL rather than dividing by zero.
    ''' </summary>
    Friend Function Select_Order_Detail(ByRef dsData As DataSet, ByVal xOrderNo As String) As DataSet
        Try
            mSQL = " SELECT D.Seq,D.ItemCode,D.OrderQty,D.Price,D.Amount,D.UnitCode,D.UnitFactor,D.IsFree" & _
                   " ,(D.NetAmount-D.VatAmount) AS BeforeVat_IV,(D.NetAmount) AS BeforeVat_EV" & _
                   " ,(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS DetailDiscount" & _
                   " ,D.ItemDisc,D.DiscLevel1,D.DiscLevel2,D.DiscLevel3,D.ItemDiscPerAmt,D.ItemDiscBaht" & _
                   " ,D.NetAmount,D.VatAmount" & _
                   " ,D.BudgetCode,D.AccountCode,D.SubAccountCode,D.CostCenterCode" & _
                   " ,(D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc) AS myDiscBaht" & _
                   " ,((D.ItemDisc + D.AvgGroupDisc + D.FreeItemDisc + D.FreeAvgGroupDisc)/NULLIF(D.Amount,0)*100) AS myDiscPercent" & _
                   " FROM OrderDetail D" & _
                   " INNER JOIN Item ON D.ItemCode = Item.ItemCode" & _
                   " WHERE D.OrderNo = " & CSQ(xOrderNo) & _
                   " ORDER BY D.ItemCode,D.Seq"
            Fill_DataSet(dsData, "OrderDetail")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Order_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Counts the lines of one order. Any exception yields 0, so 0 means either no lines or a
    ''' failed query.
    ''' </summary>
    Friend Function Get_Detail_Count(ByVal xOrderNo As String) As Integer
        Try
            mSQL = " SELECT COUNT(Seq) AS CNT FROM OrderDetail WHERE OrderNo = " & CSQ(xOrderNo)
            Get_Detail_Count = Execute_Scalar_Integer(False)
        Catch
            Get_Detail_Count = 0
        End Try
    End Function

    ''' <summary>
    ''' Overload with a date range. With iModifiedOnly, the date bounds are ignored and only
    ''' unexported orders are taken. Otherwise OrderDate must fall between xFromDate and xToDate,
    ''' compared as quoted strings. The header CreditLimit is also selected.
    ''' </summary>
    Friend Function Select_Order_Header(ByRef dsData As DataSet, ByVal iStringDocStatus As String, ByVal iModifiedOnly As Boolean, ByVal xFromDate As String, ByVal xToDate As String) As DataSet
        Try
            mSQL = " SELECT H.OrderNo,H.OrderDate,H.OrderTime,H.SalesNo,H.VanNo,H.CustNo " & _
                   ",H.TotalBeforeDisc,H.CustDisc,H.ShopTypeDisc,H.DiscPer,H.DiscPerAmt,H.DiscBaht" & _
                   " ,(H.CustDisc + H.ShopTypeDisc + H.DiscPerAmt + H.DiscBaht) AS HeaderDiscount" & _
                   " ,H.TotalAfterDisc,H.VatTotal,H.NetTotal,H.OrderStatus,H.CompanyID,H.BranchCode,H.Note" & _
                   " ,H.CreditLimit" & _
                   " ,C.OneTime,C.CustName,C.Addr1,C.Tumbol,C.AmphurCode,C.ProvCode,C.Postcode" & _
                   " ,A.AmphurDesc,P.ProvDesc" & _
                   " ,C.Term" & _
                   " FROM OrderHeader H" & _
                   " INNER JOIN Sales S ON H.SalesNo = S.SalesNo" & _
                   " INNER JOIN Customer C ON H.CustNo = C.CustNo" & _
                   " LEFT OUTER JOIN Amphur A ON C.AmphurCode = A.AmphurCode AND C.ProvCode = A.ProvCode" & _
                   " LEFT OUTER JOIN Province P ON C.ProvCode = P.ProvCode" & _
                   " WHERE H.OrderStatus IN (" & Build_Status_List(iStringDocStatus) & ")"
            If iModifiedOnly = True Then
                mSQL = mSQL & " AND (H.Export = 0 Or H.Export IS NULL)"
            Else
                mSQL = mSQL & " AND (H.OrderDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ")"
            End If
            ' As in the other overload, only the branch restriction is appended and its result is
            ' not used.
            Filter_Security_Branch(mSQL, False, "H.")
            mSQL = mSQL & " ORDER BY H.OrderNo"
            Fill_DataSet(dsData, "OrderHeader")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_Order_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Sums NetAmount over one order's lines that have VatAmount 0 and IsFree 0, so free lines are
    ''' excluded even when their VAT is 0. Any exception returns 0.
    ''' </summary>
    Friend Function Get_Sum_Detail_NonVat(ByVal xOrderNo As String) As Double
        Try
            mSQL = " SELECT SUM(NetAmount) AS NetAmountNV FROM OrderDetail WHERE OrderNo = " & CSQ(xOrderNo) & _
                " AND VatAmount = 0 AND IsFree = 0"
            Get_Sum_Detail_NonVat = Me.Execute_Scalar_Double
        Catch
            Get_Sum_Detail_NonVat = 0
        End Try
    End Function
    ''' <summary>
    ''' Builds a SQL IN list from comma-separated statuses. Each piece is trimmed; if it is wrapped
    ''' in single quotes, those are removed and doubled quotes inside are reduced to one, then CSQ
    ''' is applied, so quoted and bare inputs give the same output. For example, "'N', C" yields
    ''' CSQ("N") &amp; "," &amp; CSQ("C"). A comma inside a status value would split it into two
    ''' entries.
    ''' </summary>
    Private Function Build_Status_List(ByVal iStringDocStatus As String) As String
        Dim parts As New System.Collections.Generic.List(Of String)
        For Each s As String In iStringDocStatus.Split(","c)
            Dim v As String = s.Trim()
            ' Length >= 2 skips a lone quote character, which both starts and ends with a quote
            ' but has nothing between them to keep.
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                v = v.Substring(1, v.Length - 2).Replace("''", "'")
            End If
            parts.Add(CSQ(v))
        Next
        Return String.Join(",", parts)
    End Function
#End Region

End Class
