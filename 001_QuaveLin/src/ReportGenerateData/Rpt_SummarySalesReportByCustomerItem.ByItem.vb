Namespace ReportGenerateData
Partial Class Rpt_SummarySalesReportByCustomerItem
    Inherits Database


    ''' <summary>
    ''' Wraps the inherited sSqlCmdText. Each method below starts its query with a plain "="
    ''' assignment, so text left over from an earlier call is overwritten. The Fill_DataTable calls
    ''' receive only the target table and a name, never the query text itself.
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
    ''' Returns the distinct salesno values that have posted ('P') documents in the date range with
    ''' at least one of the listed items. The function declares no return type, but it always hands
    ''' back the DataTable it built.
    ''' </summary>
    Public Function GetSalesInTransaction(ByVal iSales As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iItemCode As String,
                                          ByVal iStatus_CN As Boolean)
        Dim _dt As New DataTable
        Try
            cmdText = " select distinct(th.salesno) from transac_header th inner join transac_detail td "
            cmdText &= " on th.docno = td.docno and th.transactype = td.transactype "
            ' iSales is inserted raw into the IN list, so the caller must pass it already quoted
            ' and comma separated, for example 'S01','S02'. An empty string leaves "in ()", which
            ' makes the SQL invalid and ends in the catch below.
            cmdText &= " where salesno in (" & iSales & ")"
            ' Both date bounds are inclusive and come from the strings as the caller gives them.
            cmdText &= " AND (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") "
            ' With iStatus_CN set, type '4' documents count as well as type '3'.
            ' GetSumQty_NetAmount totals type '4' as SumQtyReturn, so this flag decides whether
            ' returns take part.
            If iStatus_CN = True Then
                cmdText &= " AND th.TransacType IN ('3','4') AND th.DocStatus='P' "
            Else
                cmdText &= " AND th.TransacType IN ('3') AND th.DocStatus='P' "
            End If
            ' iItemCode follows the same pre-quoted list rule as iSales.
            cmdText &= " and td.itemcode in (" & iItemCode & ")"
            cmdText &= " order by th.salesno "
            Fill_DataTable(_dt, "GetSalesInTransaction")
        Catch ex As Exception
            ' The error is shown and not rethrown, so the caller gets an empty or partly filled
            ' table instead of an exception.
            MessageBox.Show(ex.Message, "GetSalesInTransaction")
        End Try
        Return _dt
    End Function

    ''' <summary>
    ''' Lists the customers of one salesperson who have posted documents in the range containing any
    ''' listed item. The DISTINCT covers all three selected columns, which collapses the one row per
    ''' detail line that the joins produce.
    ''' </summary>
    Public Function GetCustomer_bySales(ByVal iSales As String, ByVal iShopType As String, ByVal iProvince As String, ByVal iAmphur As String,
                                        ByVal iFromDate As String, ByVal iToDate As String, ByVal iCustNo As String, ByVal iItemCode As String,
                                        ByVal iStatus_CN As Boolean) As DataTable
        Dim _dt As New DataTable
        Try
            cmdText = "select Distinct(th.custNo), c.custName, th.SalesNo from transac_header th inner join Customer c on th.custNo = c.custNo "
            cmdText &= " inner join transac_detail td on th.docno = td.docno and th.transactype = td.transactype "
            cmdText &= " where th.SalesNo = " & CSQ(iSales)
            cmdText &= " AND (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") "
            If iStatus_CN = True Then
                cmdText &= " AND th.TransacType IN ('3','4') AND th.DocStatus='P' "
            Else
                cmdText &= " AND th.TransacType IN ('3') AND th.DocStatus='P' "
            End If
            cmdText &= " AND td.Itemcode IN (" & iItemCode & ")"
            ' Every optional filter must be a string, not Nothing, because .Length is read
            ' directly. An empty string skips that filter. iShopType and iCustNo are raw IN lists,
            ' while province and amphur are single values passed through CSQ.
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
    ''' Builds one row per item for one salesperson and one customer, with four correlated subtotals
    ''' over the same date range. The subqueries always use fixed types ('3' for order, '4' for
    ''' return). iStatus_CN only changes which header rows form the outer groups and how the two
    ''' computed columns combine the subtotals.
    ''' </summary>
    Public Function GetSumQty_NetAmount(ByVal iFromDate As String, ByVal iToDate As String, ByVal iSales As String, ByVal iCustNo As String,
                                        ByVal iItemCode As String, ByVal iStatus_CN As Boolean) As DataTable
        Dim _dt As New DataTable
        Try
            cmdText = "  SELECT th.SalesNo, c.ShopTypeCode, th.CustNo, td.ItemCode, i.ItemDesc"
            ' A correlated subquery with no matching rows yields NULL, not 0. That is why the CN
            ' expressions below wrap each subtotal in IsNull.
            cmdText &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumQtyOrder"
            cmdText &= ",(select sum(qty) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumQtyReturn"
            ' Net amount per detail line is NetAmount minus AvgDiscPer minus AvgDiscBaht. For
            ' example, 1000 - 50 - 20 gives 930.
            cmdText &= ",(select SUM(d.NetAmount-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('3') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumNetAmountOrder"
            cmdText &= ",(select SUM(d.NetAmount-d.AvgDiscPer-d.AvgDiscBaht) from Transac_Detail d inner join transac_header h on d.DocNo = h.DocNo AND d.TransacType = h.TransacType WHERE h.TransacType IN ('4') AND h.DocStatus='P' AND (h.DocDate>=" & CSQ(iFromDate) & " AND h.DocDate<=" & CSQ(iToDate) & ") AND h.SalesNo = th.salesNo AND d.ItemCode = td.ItemCode AND h.CustNo = th.CustNo group by h.SalesNo, h.CustNo) AS SumNetAmountReturn"
            cmdText &= " FROM Transac_Header th INNER JOIN Transac_Detail td ON th.DocNo = td.DocNo AND th.TransacType = td.TransacType "
            cmdText &= " INNER JOIN Customer c ON th.CustNo = c.CustNo INNER JOIN Item i ON td.ItemCode = i.ItemCode "
            cmdText &= " WHERE (th.DocDate>=" & CSQ(iFromDate) & " AND th.DocDate<=" & CSQ(iToDate) & ") AND th.SalesNo =" & CSQ(iSales)
            If iStatus_CN = True Then
                cmdText &= " AND th.TransacType IN ('3','4') AND th.DocStatus='P' "
            Else
                cmdText &= " AND th.TransacType IN ('3') AND th.DocStatus='P' "
            End If
            cmdText &= " AND th.CustNo =" & CSQ(iCustNo)
            cmdText &= " AND td.ItemCode IN (" & iItemCode & ")"
            ' Grouping collapses the many detail lines per item into one row, and the subtotals
            ' are evaluated once for each group.
            cmdText &= " group by th.SalesNo, c.ShopTypeCode, th.CustNo, td.ItemCode, i.ItemDesc"
            cmdText &= " order by td.itemcode"

            Fill_DataTable(_dt, "GetSumQty_NetAmount")

            '-----------------------Add Column SumQty2 and SumNetAmount2 -----------

            Dim CL As New DataColumn
            ' These computed columns are added after the fill and evaluated by DataTable
            ' expressions on each row. If the fill throws, the catch skips them, so callers cannot
            ' rely on these columns being present.
            With CL
                .AllowDBNull = True
                .DataType = GetType(Integer)
                .ColumnName = "SumQty2"
                If iStatus_CN = True Then
                    ' For example, SumQtyOrder 10 with SumQtyReturn 2 gives 8. When a customer has
                    ' no returns, SumQtyReturn is NULL and the result is 10.
                    .Expression = "IsNull(SumQtyOrder, 0) - IsNull(SumQtyReturn, 0)"
                Else
                    ' Without CN, every outer row comes from a type '3' document, so SumQtyOrder
                    ' has a value and is copied as is.
                    .Expression = "SumQtyOrder "
                End If
            End With
            _dt.Columns.Add(CL)

            Dim CL2 As New DataColumn
            With CL2
                .AllowDBNull = True
                .DataType = GetType(Double)
                .ColumnName = "SumNetAmount2"
                If iStatus_CN = True Then
                    ' This follows the same rule as SumQty2, applied to net amounts: for example,
                    ' 930 ordered less 100 returned gives 830.
                    .Expression = "IsNull(SumNetAmountOrder, 0) - IsNull(SumNetAmountReturn, 0)"
                Else
                    .Expression = "SumNetAmountOrder"
                End If
            End With
            _dt.Columns.Add(CL2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetSumQty_NetAmount")
        End Try
        Return _dt
    End Function

End Class
End Namespace
