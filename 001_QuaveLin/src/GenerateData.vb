' Builds SQL for generating order history and runs it through the inherited Database helpers. The
' Get methods load named result tables into a caller's DataSet, and the other methods write the
' OrderHistory and Customer tables. Each method first assigns its statement to cmdText, whose
' setter stores it in the inherited sSqlCmdText field. It then calls Fill_DataSet or
' Execute_NonQuery, which receive no SQL argument, so the text must be set just before each call.
' Write methods call Save_Log only when rows were affected.
Imports QuaveLin.LANRERO
Imports System.Data.SqlClient
Public Class GenerateData
    Inherits Database
    ''' <summary>
    ''' This private wrapper over the inherited sSqlCmdText field is the only route by which these
    ''' statements reach the execute calls.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Function GetCustomer(ByVal mySet As DataSet) As DataSet
        Try
            ' UNION removes duplicates, so a customer with both posted type 3 transactions and a
            ' stock count appears once; the ORDER BY sorts the combined result.
            cmdText = " SELECT DISTINCT th.CustNo FROM Transac_Header th WHERE th.TransacType = '3' AND th.DocStatus='P' UNION SELECT DISTINCT CustNo FROM CustStockHeader ORDER BY CustNo"
            Fill_DataSet(mySet, "dtCust")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure an empty dtCust table is added, so callers that index mySet.Tables by
            ' this name still find a table; the other Get methods do the same.
            mySet.Tables.Add("dtCust")
        End Try
        Return mySet
    End Function

    Public Function GetItem(ByVal mySet As DataSet) As DataSet
        Try
            cmdText = " SELECT th.DocDate, th.SalesNo, th.CustNo, td.ItemCode , Sum(td.Qty) AS SumOfQty"
            ' Each detail line's four average discount columns are subtracted before summing, e.g.
            ' NetAmount 100 with discounts 5, 3, 2 and 0 contributes 90.
            cmdText &= " , SUM(td.NetAmount - AvgShopTypeDisc - AvgCustDisc - AvgDiscPer - AvgDiscBaht) AS SumOfNetAmount"
            cmdText &= " FROM Transac_Header th"
            cmdText &= " INNER JOIN Transac_Detail td ON (th.TransacType=td.TransacType) AND (th.DocNo=td.DocNo)"
            ' Only posted (DocStatus P) type 3 headers are read, and lines flagged IsFree are left
            ' out of both quantity and amount.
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
            ' Invoice dates carry the summed NetTotal while stock count dates carry 0. Sorting
            ' InvDate and then SumNetTotal descending puts an invoice row ahead of a count row for
            ' the same customer and date.
            cmdText = " SELECT th.SalesNo, th.CustNo, th.DocDate AS InvDate, Sum(th.NetTotal) AS SumNetTotal FROM Transac_Header th WHERE th.DocStatus='P' AND th.TransacType='3' GROUP BY th.SalesNo, th.CustNo, DocDate" & _
            " UNION SELECT DISTINCT s.SalesNo, s.CustNo, s.CountDate as InvDate, (0) AS SumNetTotal FROM CustStockHeader s ORDER BY CustNo, InvDate DESC, SumNetTotal DESC"
            Fill_DataSet(mySet, "dtDate")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mySet.Tables.Add("dtDate")
        End Try
        Return mySet
    End Function

    Public Function GetStock(ByVal mySet As DataSet) As DataSet
        Try
            ' The inner join with Item keeps only count lines whose ItemCode exists in Item.
            cmdText = " SELECT h.CountDate, h.SalesNo, h.CustNo, d.ItemCode, d.CountQty FROM CustStockHeader h INNER JOIN CustStockDetail d ON h.CountNo = d.CountNo INNER JOIN Item i ON d.ItemCode = i.ItemCode ORDER BY h.CustNo"

            Fill_DataSet(mySet, "dtStock")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mySet.Tables.Add("dtStock")
        End Try
        Return mySet
    End Function

    Public Function DeleteOrderHistory()
        Try
            cmdText = "DELETE FROM OrderHistory"
            ' Execute_NonQuery yields the affected row count. When it is 0, nothing is logged and
            ' no Return is reached, so the function ends with its default value.
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Deletes pass 1 in the fourth Save_Log flag, inserts in the second and updates in
                ' the third.
                Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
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
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Public Function AddOrderHistory_Stock(ByVal drStock As DataRowView) As Boolean
        Try
            ' This row comes from a stock count: CountDate is stored as InvDate, PackSize is 1,
            ' InvQty and InvNetAmount are 0, and CountQty becomes BeginStkQty.
            cmdText = " INSERT INTO OrderHistory (" & _
            "SalesNo, CustNo, InvDate, ItemCode, PackSize,InvQty,InvNetAmount, BeginStkQty" & _
            ") VALUES(" & _
            CSQ(drStock("SalesNo")) & ", " & _
            CSQ(drStock("CustNo")) & ", " & _
            CSQ(drStock("CountDate")) & ", " & _
            CSQ(drStock("ItemCode")) & ", " & 1 & ", " & 0 & ", " & 0 & ", " & _
            drStock("CountQty") & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Function AddOrderHistory(ByVal drItem As DataRowView) As Boolean
        Try
            ' This row comes from a GetItem line: SumOfQty and SumOfNetAmount become InvQty and
            ' InvNetAmount, and BeginStkQty starts at 0.
            cmdText = " INSERT INTO OrderHistory (" & _
            "SalesNo, CustNo, InvDate, ItemCode, PackSize,InvQty,InvNetAmount,BeginStkQty" & _
            ") VALUES(" & _
            CSQ(drItem("SalesNo")) & ", " & _
            CSQ(drItem("CustNo")) & ", " & _
            CSQ(drItem("DocDate")) & ", " & _
            CSQ(drItem("ItemCode")) & ", " & 1 & ", " & _
            drItem("SumOfQty") & ", " & _
            drItem("SumOfNetAmount") & ", " & 0 & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Function UpdateOrderHistory(ByVal drStock As DataRowView) As Int16
        Try
            ' The match uses the same SalesNo, CustNo, date and ItemCode columns that
            ' AddOrderHistory writes, so an invoice row dated on the count date takes the counted
            ' quantity as BeginStkQty.
            cmdText = " UPDATE OrderHistory SET" & _
            " BeginStkQty = " & drStock("CountQty") & _
            " WHERE SalesNo = " & CSQ(drStock("SalesNo")) & _
            " AND CustNo = " & CSQ(drStock("CustNo")) & _
            " AND InvDate = " & CSQ(drStock("CountDate")) & _
            " AND ItemCode = " & CSQ(drStock("ItemCode"))
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                ' Returns the matched row count narrowed to Int16; with no match no Return is
                ' reached and the result is 0.
                Return recordAffect
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End Try
    End Function

    Public Function UpateCustomer(ByVal AvgSKU As Integer, ByVal AvgSales As Double, ByVal custNo As String) As Boolean
        ' AvgSales is rounded to two decimals, so 1234.567 is written as 1234.57.
        cmdText = " UPDATE Customer SET AvgItem = " & AvgSKU & ",AvgSale = " & Math.Round(AvgSales, 2)
        ' Single quotes in custNo are doubled, so A'B is sent as 'A''B'.
        cmdText &= " WHERE CustNo = '" & Replace(custNo, "'", "''") & "'"
        ' The statement is built before the Try, so only the execute and logging steps fall under
        ' the message box handler.
        Try
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
