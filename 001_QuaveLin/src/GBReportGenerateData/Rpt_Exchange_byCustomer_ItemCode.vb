Namespace GBReportGenerateData
''' <summary>
''' Builds report queries over posted exchange transactions, filtered by salesperson, date range and
''' item codes, and returns each result as a DataTable.
''' </summary>
Class Rpt_Exchange_byCustomer_ItemCode
    Inherits Database

    ''' <summary>
    ''' Each method rebuilds the query in this property from scratch before calling Fill_DataTable,
    ''' so the first assignment must use = rather than &amp;=.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the distinct sales numbers that have at least one posted type '6' document in the
    ''' date range containing any of the given items.
    ''' </summary>
    Public Function GetExchangeInTransaction(ByVal iSales As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iItemCode As String)
        Dim _dt As New DataTable
        Try
            cmdText = " select distinct(th.salesno) from transac_header th inner join transac_detail td "
            cmdText &= " on th.docno = td.docno and th.transactype = td.transactype "
            ' iSales and iItemCode go into IN (...) unchanged, so callers must pass a
            ' comma-separated list already written as SQL values.
            cmdText &= " where salesno in (" & iSales & ")"
            cmdText &= " AND (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") "
            cmdText &= " AND th.TransacType IN ('6') AND th.DocStatus='P' "
            cmdText &= " and td.itemcode in (" & iItemCode & ")"
            cmdText &= " order by th.salesno "
            Fill_DataTable(_dt, "GetSalesInTransaction")
        Catch ex As Exception
            ' On any error the message is shown and the table is still returned, possibly empty,
            ' so callers get no exception.
            MessageBox.Show(ex.Message, "GetSalesInTransaction")
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' Lists the customers of one salesperson, each with name and sales number, who had matching
    ''' posted documents. The sales number goes through CSQ, unlike the IN list in
    ''' GetExchangeInTransaction.
    ''' </summary>
    Public Function GetCustomer_bySales(ByVal iSales As String, ByVal iShopType As String, ByVal iProvince As String, ByVal iAmphur As String, _
                                        ByVal iFromDate As String, ByVal iToDate As String, ByVal iCustNo As String, ByVal iItemCode As String) As DataTable
        Dim _dt As New DataTable
        Try
            cmdText = "select Distinct(th.custNo), c.custName, th.SalesNo from transac_header th inner join Customer c on th.custNo = c.custNo "
            cmdText &= " inner join transac_detail td on th.docno = td.docno and th.transactype = td.transactype "
            cmdText &= " where th.SalesNo = " & CSQ(iSales)
            cmdText &= " AND (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") "
            cmdText &= " AND th.TransacType IN ('6') AND th.DocStatus='P' "
            cmdText &= " AND td.Itemcode IN (" & iItemCode & ")"
            ' An empty string skips a filter, but Nothing throws on .Length, which the Catch turns
            ' into a message box and an empty table.
            If iShopType.Length > 0 Then
                cmdText &= " and c.ShopTypeCode IN (" & iShopType & ")"
            End If
            If iProvince.Length > 0 Then
                cmdText &= " and c.ProvCode = " & CSQ(iProvince)
            End If
            If iAmphur.Length > 0 Then
                cmdText &= " and c.AmphurCode = " & CSQ(iAmphur)
            End If

            If iCustNo.Length > 0 Then
                cmdText &= " and c.CustNo IN (" & iCustNo & ")"
            End If

            cmdText &= " ORDER BY th.CustNo"
            Fill_DataTable(_dt, "GetCustomer_bySales")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetCustomer_bySales")
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' Returns one row per document date and item for one salesperson and one customer, leaving out
    ''' free lines.
    ''' </summary>
    Public Function GetSumQty_NetAmount(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSales As String, ByVal iCustNo As String, ByVal iItemCode As String) As DataTable
        Dim _dt As New DataTable
        Try
            cmdText = "  SELECT th.SalesNo, c.ShopTypeCode, th.CustNo, td.ItemCode, i.ItemDesc, th.DocDate "
            ' This correlated subquery sums quantities over every matching line with the same
            ' date, salesperson, customer and item. For example, two lines for the same item on
            ' one day with qty 3 and 5 give SumQtyOrder 8.
            cmdText &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('6') AND h.DocStatus='P' AND h.DocDate = th.DocDate AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree IN (0) group by h.SalesNo, h.CustNo) AS SumQtyOrder"
            ' Net amount per line is NetAmount minus both average discount columns. For example,
            ' lines of 100 with discounts 10 and 0, and 50 with none, sum to 140.
            cmdText &= ",(select SUM(d.NetAmount-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('6') AND h.DocStatus='P' AND h.DocDate = th.DocDate AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo AND d.IsFree IN (0)  group by h.SalesNo, h.CustNo) AS SumNetAmountOrder"

            cmdText &= " FROM Transac_Header th INNER JOIN Transac_Detail td ON th.DocNo = td.DocNo AND th.TransacType = td.TransacType "
            cmdText &= " INNER JOIN Customer c ON th.CustNo = c.CustNo INNER JOIN Item i ON td.ItemCode = i.ItemCode "
            cmdText &= " WHERE (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") AND th.SalesNo =" & CSQ(iSales)
            cmdText &= " AND th.TransacType IN ('6') AND th.DocStatus='P' "
            cmdText &= " AND th.CustNo =" & CSQ(iCustNo)
            cmdText &= " AND td.ItemCode IN (" & iItemCode & ")"
            cmdText &= " AND td.IsFree IN (0) "
            ' Grouping collapses the outer detail lines, so each date and item combination appears
            ' once alongside its subquery totals.
            cmdText &= " group by th.SalesNo, c.ShopTypeCode, th.CustNo, td.ItemCode, i.ItemDesc, th.DocDate "
            cmdText &= " order by  th.DocDate ,td.itemcode"

            Fill_DataTable(_dt, "GetSumQty_NetAmount")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSumQty_NetAmount")
        End Try
        Return _dt
    End Function
End Class
End Namespace
