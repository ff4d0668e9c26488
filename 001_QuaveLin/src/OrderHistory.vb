''' <summary>
''' Keeps per-customer invoice history rows in OrderHistory and reads them back, either alone or
''' joined with Customer and Item. Each method sets the inherited command text through mySQL and
''' then runs a base helper. Writes return recordAffect, reads return a DataTable or Nothing, and
''' the Select_ methods fill a caller's DataSet and return True or False. Every failure is reported
''' in a message box instead of being thrown.
''' </summary>
Public Class OrderHistory : Inherits Database
    Private Property mySQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' One OrderHistory row; CustNo, InvDate and ItemCode together select the row in the update
    ''' statements.
    ''' </summary>
    Structure OrderHistType
        Public CustNo As String
        Public InvDate As String
        Public ItemCode As String
        Public PackSize As Short
        Public InvQty As Integer
        Public BeginStkQty As Integer
    End Structure

    ''' <summary>
    ''' Text fields go through CSQ, while PackSize, InvQty and BeginStkQty are appended directly as
    ''' whole numbers.
    ''' </summary>
    Public Function AddOrderHist(ByVal record As OrderHistType) As Short
        Try
            mySQL = "INSERT INTO OrderHistory(CustNo, InvDate, ItemCode, PackSize, InvQty, BeginStkQty) VALUES(" & CSQ(record.CustNo) & ", " & CSQ(record.InvDate) & _
                    ", " & CSQ(record.ItemCode) & ", " & record.PackSize & ", " & record.InvQty & ", " & record.BeginStkQty & ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to OrderHistory!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Rewrites PackSize, InvQty and BeginStkQty of the row matching all three key fields; the key
    ''' itself cannot be changed through this method.
    ''' </summary>
    Function EditOrderHist(ByVal record As OrderHistType) As Short
        Try
            mySQL = "UPDATE OrderHistory SET PackSize = " & record.PackSize & ", InvQty = " & record.InvQty & _
                    ", BeginStkQty = " & record.BeginStkQty & " WHERE CustNo = " & CSQ(record.CustNo) & _
                    " AND InvDate = " & CSQ(record.InvDate) & " AND ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to OrderHistory!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Updates only BeginStkQty and leaves PackSize and InvQty as stored, so the record needs just
    ''' its three key fields and the new quantity.
    ''' </summary>
    Function EditBeginStkQty(ByVal record As OrderHistType) As Short
        Try
            mySQL = "UPDATE OrderHistory SET" & _
                    " BeginStkQty = " & record.BeginStkQty & _
                    " WHERE CustNo = " & CSQ(record.CustNo) & _
                    " AND InvDate = " & CSQ(record.InvDate) & _
                    " AND ItemCode = " & CSQ(record.ItemCode)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to OrderHistory!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' No WHERE clause: empties the whole OrderHistory table in one statement.
    ''' </summary>
    Function DeleteOrdertHistAll() As Short
        Try
            mySQL = "DELETE FROM OrderHistory"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of OrderHistory!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes every invoice date and item for one customer.
    ''' </summary>
    Function DeleteOrdertHist(ByVal iCustNo As String) As Short
        Try
            mySQL = "DELETE FROM OrderHistory WHERE CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of OrderHistory!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Narrows the delete to one customer's rows on a single invoice date, across all items.
    ''' </summary>
    Function DeleteOrderHist(ByVal iCustNo As String, ByVal iInvDate As String) As Short
        Try
            mySQL = "DELETE FROM OrderHistory WHERE CustNo = " & CSQ(iCustNo) & _
                    " AND InvDate = " & CSQ(iInvDate)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of OrderHistory!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' iYearMonth is compared for exact equality with InvDate, so it must match the stored InvDate
    ''' text as written and not a wider month range.
    ''' </summary>
    Function DeleteOrderHist(iCustNo As String, iYearMonth As String, iItemCode As String) As Short
        Try
            mySQL = "DELETE FROM OrderHistory WHERE CustNo = " & CSQ(iCustNo) & _
                    " AND InvDate = " & CSQ(iYearMonth) & _
                    " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of OrderHistory!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Deletes history for every customer whose Customer row carries the given RouteNo; history for
    ''' customers missing from Customer is left untouched.
    ''' </summary>
    Function DeleteOrderHistByRoute(ByVal iRouteNo As String) As Short
        Try
            mySQL = "DELETE FROM OrderHistory WHERE CustNo IN (" & _
                    "SELECT CustNo FROM Customer WHERE RouteNo = " & CSQ(iRouteNo) & ")"
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of OrderHistory!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Returns one customer's rows sorted by date then item, or Nothing after an error.
    ''' </summary>
    Function GetOrderHist(ByVal iCustNo As String) As DataTable
        Try
            mySQL = "SELECT CustNo, InvDate, ItemCode, PackSize, InvQty, BeginStkQty FROM OrderHistory WHERE CustNo = " & CSQ(iCustNo) & " ORDER BY InvDate, ItemCode"

            Dim dt As DataTable = New DataTable
            Fill_DataTable(dt, "OrderHistory")
            GetOrderHist = dt
        Catch ex As Exception
            MessageBox.Show("Could not read OrderHistory data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetOrderHist = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The inner join drops history whose CustNo has no Customer row, and GROUP BY collapses the
    ''' history into one row per distinct customer number, name and group code. The result fills the
    ''' OrderHistoryCustomer table in the caller's DataSet.
    ''' </summary>
    Friend Function Select_OrderHistory_Customer(ByRef dsData As DataSet) As Boolean
        Try
            mySQL = " SELECT OH.CustNo, C.CustName, C.GroupCode FROM OrderHistory OH INNER JOIN Customer C ON OH.CustNo = C.CustNo" & _
                    " GROUP BY OH.CustNo, C.CustName, C.GroupCode ORDER BY OH.CustNo"
            Fill_DataSet(dsData, "OrderHistoryCustomer")
            Select_OrderHistory_Customer = True
        Catch ex As Exception
            Select_OrderHistory_Customer = False
            MessageBox.Show(ex.Message, "Select_OrderHistory_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' HAVING tests GroupCode, which is a grouped column, so it keeps the same rows a WHERE would:
    ''' only customers in xGroupCode.
    ''' </summary>
    Friend Function Select_OrderHistory_Customer(ByRef dsData As DataSet, xGroupCode As String) As Boolean
        Try
            mySQL = " SELECT OH.CustNo, C.CustName, C.GroupCode FROM OrderHistory OH INNER JOIN Customer C ON OH.CustNo = C.CustNo" & _
                    " GROUP BY OH.CustNo, C.CustName, C.GroupCode HAVING C.GroupCode = " & CSQ(xGroupCode) & _
                    " ORDER BY OH.CustNo"
            Fill_DataSet(dsData, "OrderHistoryCustomer")
            Select_OrderHistory_Customer = True
        Catch ex As Exception
            Select_OrderHistory_Customer = False
            MessageBox.Show(ex.Message, "Select_OrderHistory_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    ''' <summary>
    ''' Lists one customer's history rows with each item's description. The inner join leaves out
    ''' rows whose ItemCode has no Item row, so the count can be lower than GetOrderHist gives for
    ''' the same customer.
    ''' </summary>
    Friend Function Select_OrderHistory_Item(ByRef dsData As DataSet, xCustNo As String) As Boolean
        Try
            mySQL = " SELECT OH.InvDate, OH.ItemCode, OH.PackSize, OH.InvQty, OH.BeginStkQty, Item.ItemDesc FROM OrderHistory OH INNER JOIN Item ON OH.ItemCode = Item.ItemCode" & _
                    " WHERE OH.CustNo = " & CSQ(xCustNo) & _
                    " ORDER BY OH.InvDate,OH.ItemCode"
            Fill_DataSet(dsData, "OrderHistoryItem")
            Select_OrderHistory_Item = True
        Catch ex As Exception
            Select_OrderHistory_Item = False
            MessageBox.Show(ex.Message, "Select_OrderHistory_Item", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function
End Class
