''' <summary>
''' Reads posted sales transactions (TransacType '3', DocStatus 'P') and customer stock counts into
''' named DataSet tables, then writes rows into OrderHistory and averages into Customer. Each method
''' builds its SQL in the inherited cmdText field before calling Fill_DataSet or Execute_NonQuery,
''' and the write methods read the inherited recordAffect field afterwards. These two fields are
''' overwritten on every call. AddOrderHistory expects rows shaped like dtItem, while
''' AddOrderHistory_Stock and UpdateOrderHistory expect rows shaped like dtStock. Errors are shown
''' in a message box and not rethrown.
''' </summary>
Public Class GenerateData : Inherits Database
    Sub New()

    End Sub

#Region "Get Data Function"
    ''' <summary>
    ''' UNION removes duplicates, so a customer with both posted sales and stock counts appears
    ''' once. After a failure, an empty dtCust table is added so the table can still be looked up by
    ''' name.
    ''' </summary>
    Public Function GetCustomer(ByVal mySet As DataSet) As DataSet
        Try
            cmdText = " SELECT DISTINCT th.CustNo FROM Transac_Header th WHERE th.TransacType = '3' AND th.DocStatus='P' " & _
                      "UNION SELECT DISTINCT CustNo FROM CustStockHeader ORDER BY CustNo"
            Fill_DataSet(mySet, "dtCust")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mySet.Tables.Add("dtCust")
        End Try
        Return mySet
    End Function
    Public Function GetItem(ByVal mySet As DataSet) As DataSet
        Try
            cmdText = " SELECT th.DocDate, th.SalesNo, th.CustNo, td.ItemCode , Sum(td.Qty) AS SumOfQty"
            ' Four averaged discounts are subtracted from each detail line before summing. For
            ' example, NetAmount 100 with discounts 5, 3, 0 and 2 gives 90.
            cmdText &= " , SUM(td.NetAmount - AvgShopTypeDisc - AvgCustDisc - AvgDiscPer - AvgDiscBaht) AS SumOfNetAmount"
            cmdText &= " FROM Transac_Header th"
            ' The join uses both TransacType and DocNo, so a DocNo from another transaction type
            ' cannot match. IsFree=0 leaves free lines out of both the quantity and the amount
            ' totals.
            cmdText &= " INNER JOIN Transac_Detail td ON (th.TransacType=td.TransacType) AND (th.DocNo=td.DocNo)"
            cmdText &= " WHERE th.TransacType='3' AND th.DocStatus='P' AND td.IsFree=0"
            cmdText &= " GROUP BY th.DocDate, th.SalesNo, th.CustNo, td.ItemCode"
            cmdText &= " ORDER BY th.SalesNo,th.DocDate,th.CustNo,td.ItemCode"
            Fill_DataSet(mySet, "dtItem")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mySet.Tables.Add("dtItem")
        End Try
        Return mySet
    End Function
    Public Function GetDocDate(ByVal mySet As DataSet) As DataSet
        Try
            ' Count dates from CustStockHeader are added with a total of 0. The ordering puts each
            ' customer's newest date first. On a shared date, an invoice row with a positive total
            ' sorts ahead of the zero count row.
            cmdText = " SELECT th.SalesNo, th.CustNo, th.DocDate AS InvDate, Sum(th.NetTotal) AS SumNetTotal" & _
                      " FROM Transac_Header th" & _
                      " WHERE th.DocStatus='P' AND th.TransacType='3'" & _
                      " GROUP BY th.SalesNo, th.CustNo, DocDate" & _
                      " UNION SELECT DISTINCT s.SalesNo, s.CustNo, s.CountDate as InvDate, (0) AS SumNetTotal" & _
                      " FROM CustStockHeader s" & _
                      " ORDER BY CustNo, InvDate DESC, SumNetTotal DESC"
            Fill_DataSet(mySet, "dtDate")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mySet.Tables.Add("dtDate")
        End Try
        Return mySet
    End Function

    Public Function GetStock(ByVal mySet As DataSet) As DataSet
        Try
            ' The inner join with Item drops count lines whose ItemCode has no Item row, although
            ' no Item column is selected.
            cmdText = " SELECT h.CountDate, h.SalesNo, h.CustNo, d.ItemCode, d.CountQty" & _
                      " FROM CustStockHeader h INNER JOIN CustStockDetail d ON h.CountNo = d.CountNo" & _
                                             " INNER JOIN Item i ON d.ItemCode = i.ItemCode" & _
                      " ORDER BY h.CustNo"
            Fill_DataSet(mySet, "dtStock")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mySet.Tables.Add("dtStock")
        End Try
        Return mySet
    End Function
#End Region

#Region "Delete Function"
    Public Function DeleteOrderHistory()
        Try
            ' Removes every row in the table. True is returned only when at least one row was
            ' deleted.
            cmdText = "DELETE FROM OrderHistory"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                ' Deletes pass 1 in the seventh Save_Log argument, inserts pass it in the fifth,
                ' and updates pass it in the sixth.
                Call Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Function DeleteOrderHistory_del()
        Try
            cmdText = "DELETE FROM OrderHistory_del"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#Region "Add Function"
    Public Function AddOrderHistory_Stock(ByVal drStock As DataRowView) As Boolean
        Try
            ' A stock count becomes a history row with zero invoice quantity and amount, and
            ' CountQty as the opening stock. CountDate is stored as InvDate and PackSize is fixed
            ' at 1. CountQty is concatenated unquoted, so its text form must be a valid number.
            cmdText = " INSERT INTO OrderHistory (SalesNo, CustNo, InvDate, ItemCode, PackSize,InvQty,InvNetAmount, BeginStkQty)" & _
                      " VALUES(" & CSQ(drStock("SalesNo")) & _
                                ", " & CSQ(drStock("CustNo")) & _
                                ", " & CSQ(drStock("CountDate")) & _
                                ", " & CSQ(drStock("ItemCode")) & _
                                ", 1" & _
                                ", 0" & _
                                ", 0" & _
                                ", " & drStock("CountQty") & _
                                ")"

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Function AddOrderHistory(ByVal drItem As DataRowView) As Boolean
        Try
            ' Mirrors the stock insert, but fills InvQty and InvNetAmount from the dtItem sums and
            ' sets BeginStkQty to 0. The numeric sums go in unquoted.
            cmdText = " INSERT INTO OrderHistory (SalesNo, CustNo, InvDate, ItemCode, PackSize,InvQty,InvNetAmount,BeginStkQty)" & _
                      " VALUES(" & CSQ(drItem("SalesNo")) & _
                                ", " & CSQ(drItem("CustNo")) & _
                                ", " & CSQ(drItem("DocDate")) & _
                                ", " & CSQ(drItem("ItemCode")) & _
                                ", 1" & _
                                ", " & drItem("SumOfQty") & _
                                ", " & drItem("SumOfNetAmount") & _
                                ", 0)"
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Update Function"
    Public Function UpdateOrderHistory(ByVal drStock As DataRowView) As Short
        Try
            ' Matches on the same four values the inserts write, with CountDate compared against
            ' InvDate. A count dated the same day as an invoice line therefore sets BeginStkQty on
            ' that existing row.
            cmdText = " UPDATE OrderHistory" & _
                      " SET BeginStkQty = " & drStock("CountQty") & _
                      " WHERE SalesNo = " & CSQ(drStock("SalesNo")) & _
                      " AND CustNo = " & CSQ(drStock("CustNo")) & _
                      " AND InvDate = " & CSQ(drStock("CountDate")) & _
                      " AND ItemCode = " & CSQ(drStock("ItemCode"))

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                ' Returns how many rows were changed, narrowed to Short, rather than a Boolean.
                Return recordAffect
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    Public Function UpateCustomer(ByVal AvgSKU As Integer, ByVal AvgSales As Double, ByVal custNo As String) As Boolean
        ' AvgSales is rounded to two decimals before it is written, so 1234.567 is stored as
        ' 1234.57.
        cmdText = " UPDATE Customer SET AvgItem = " & AvgSKU & ",AvgSale = " & Math.Round(AvgSales, 2)
        ' Single quotes in custNo are doubled, so O'Neil becomes 'O''Neil' inside the literal.
        cmdText &= " WHERE CustNo = '" & Replace(custNo, "'", "''") & "'"
        ' Unlike the other methods, a failure here is swallowed with no message box.
        Try
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Call Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                Return True
            End If
        Catch
        End Try
    End Function

#End Region


End Class
