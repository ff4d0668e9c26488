' Reads, writes and summarises customer stock-count rows, mostly in the CustomerStock table, for
' maintenance screens and facing and distribution reports. Every method builds its SQL text
' through the private sqlCmd property and then calls an inherited helper that takes no command
' text, so the statement must be complete before that call. Writes return the affected-row count,
' and reads return a DataSet or DataTable, a string, a Double or an Integer. Most failures show a
' message box and return Nothing, 0 or an empty string, but the count methods return 0 without a
' message. The call-card counts read CustStockDetail and CustStockHeader instead of CustomerStock.
Imports System.Data.SqlClient

Public Class CustStock
    Inherits Database
    ''' <summary>
    ''' Routes all statement text into the inherited sSqlCmdText field. Each method starts with "="
    ''' before appending with "+=", so text left over from an earlier call is discarded.
    ''' </summary>
    Private Property sqlCmd() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' One CustomerStock row. CustNo, StockDate and ItemCode together are the key that the edit
    ''' method and the three-argument delete and select use to pick a single row. Text fields go
    ''' into SQL through CSQ, and numeric fields are concatenated directly.
    ''' </summary>
    Public Structure CustStockType
        Public CustNo As String
        Public StockDate As String
        Public ItemCode As String
        Public OnhandQty As Integer
        Public RetailPrice As Double
        Public RetailPrice2 As Double
        Public ExpireDate As String
        Public NumFacing As Integer
    End Structure

    ''' <summary>
    ''' Inserts all eight columns in the structure's order and returns the Execute_NonQuery count
    ''' narrowed to Int16. A successful single insert gives 1, and a failure gives 0 after the error
    ''' message.
    ''' </summary>
    Public Function AddCustStock(ByVal record As CustStockType) As Int16
        Try
            sqlCmd = "INSERT INTO CustomerStock(CustNo, StockDate, ItemCode, OnhandQty, RetailPrice, RetailPrice2, ExpireDate, NumFacing)"
            sqlCmd += " VALUES("
            sqlCmd += CSQ(record.CustNo)
            sqlCmd += ", " & CSQ(record.StockDate)
            sqlCmd += ", " & CSQ(record.ItemCode)
            ' Numeric fields are appended as bare literals without CSQ. For example, OnhandQty 12
            ' and RetailPrice 9.5 produce ", 12, 9.5" in the VALUES list.
            sqlCmd += ", " & record.OnhandQty
            sqlCmd += ", " & record.RetailPrice
            sqlCmd += ", " & record.RetailPrice2
            sqlCmd += ", " & CSQ(record.ExpireDate)
            sqlCmd += ", " & record.NumFacing
            sqlCmd += ")"
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to CustomerStock!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Forces the result to 0 so callers can treat 0 as "not added" whatever the previous
            ' call left in recordAffect.
            recordAffect = 0
        End Try

        AddCustStock = recordAffect
    End Function

    ''' <summary>
    ''' Overwrites the five non-key columns of the row matched on all three key fields, so a key
    ''' value can't be changed here; that takes a delete followed by an add. A result of 0 means
    ''' either no row matched or the statement failed.
    ''' </summary>
    Public Function EditCustStock(ByVal record As CustStockType) As Int16
        Try
            sqlCmd = "UPDATE CustomerStock SET "
            sqlCmd += "OnhandQty = " & record.OnhandQty
            sqlCmd += ", RetailPrice = " & record.RetailPrice
            sqlCmd += ", RetailPrice2 = " & record.RetailPrice2
            sqlCmd += ", ExpireDate = " & CSQ(record.ExpireDate)
            sqlCmd += ", NumFacing = " & record.NumFacing
            ' The WHERE uses the key fields from the same record, so the caller must fill CustNo,
            ' StockDate and ItemCode exactly as stored or nothing is updated.
            sqlCmd += " WHERE CustNo = " & CSQ(record.CustNo)
            sqlCmd += " AND StockDate = " & CSQ(record.StockDate)
            sqlCmd += " AND ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not edit record to CustomerStock!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try

        EditCustStock = recordAffect
    End Function

    ''' <summary>
    ''' Removes every stock row of the customer across all dates and items, and returns how many
    ''' rows went.
    ''' </summary>
    Public Function DeleteCustStock(ByVal iCustNo As String) As Int16
        Try
            sqlCmd = "DELETE FROM CustomerStock"
            sqlCmd += " WHERE CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of CustomerStock!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustStock = recordAffect
    End Function

    ''' <summary>
    ''' Narrows the delete to one count date of the customer, which removes every item row of that
    ''' date.
    ''' </summary>
    Public Function DeleteCustStock(ByVal iCustNo As String, ByVal iStockDate As String) As Int16
        Try
            sqlCmd = "DELETE FROM CustomerStock"
            sqlCmd += " WHERE CustNo = " & CSQ(iCustNo)
            sqlCmd += " AND StockDate = " & CSQ(iStockDate)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of CustomerStock!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustStock = recordAffect
    End Function

    ''' <summary>
    ''' Matches the full key, so at most the single row for that customer, date and item is removed.
    ''' </summary>
    Public Function DeleteCustStock(ByVal iCustNo As String, ByVal iStockDate As String, ByVal iItemCode As String) As Int16
        Try
            sqlCmd = "DELETE FROM CustomerStock"
            sqlCmd += " WHERE CustNo = " & CSQ(iCustNo)
            sqlCmd += " AND StockDate = " & CSQ(iStockDate)
            sqlCmd += " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record out of CustomerStock!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustStock = recordAffect
    End Function

    ''' <summary>
    ''' Loads the whole table into a new DataSet under the table name "CustomerStock", sorted by the
    ''' full key. On failure it returns Nothing, so callers must test the result before reading
    ''' Tables.
    ''' </summary>
    Public Function GetCustStock() As DataSet
        Dim ds As DataSet
        Try
            sqlCmd = "SELECT CustNo, StockDate, ItemCode, OnhandQty, RetailPrice, RetailPrice2, ExpireDate, NumFacing"
            sqlCmd += " FROM CustomerStock"
            sqlCmd += " ORDER BY CustNo, StockDate, ItemCode"

            ds = New DataSet
            Fill_DataSet(ds, "CustomerStock")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        GetCustStock = ds
    End Function

    Public Function GetCustStock(ByVal iCustNo As String) As DataSet
        Dim ds As DataSet
        Try
            sqlCmd = "SELECT CustNo, StockDate, ItemCode, OnhandQty, RetailPrice, RetailPrice2, ExpireDate, NumFacing"
            sqlCmd += " FROM CustomerStock"
            sqlCmd += " WHERE CustNo = " & CSQ(iCustNo)
            ' CustNo is left out of the sort because the WHERE already fixes it. The two- and
            ' three-key overloads drop sort columns the same way.
            sqlCmd += " ORDER BY StockDate, ItemCode"

            ds = New DataSet
            Fill_DataSet(ds, "CustomerStock")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        GetCustStock = ds
    End Function

    Public Function GetCustStock(ByVal iCustNo As String, ByVal iStockDate As String) As DataSet
        Dim ds As DataSet
        Try
            sqlCmd = "SELECT CustNo, StockDate, ItemCode, OnhandQty, RetailPrice, RetailPrice2, ExpireDate, NumFacing"
            sqlCmd += " FROM CustomerStock"
            sqlCmd += " WHERE CustNo = " & CSQ(iCustNo)
            sqlCmd += " AND StockDate = " & CSQ(iStockDate)
            sqlCmd += " ORDER BY ItemCode"

            ds = New DataSet
            Fill_DataSet(ds, "CustomerStock")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        GetCustStock = ds
    End Function

    ''' <summary>
    ''' All three key fields are fixed, so the DataSet holds at most one row and needs no ORDER BY.
    ''' </summary>
    Public Function GetCustStock(ByVal iCustNo As String, ByVal iStockDate As String, ByVal iItemCode As String) As DataSet
        Dim ds As DataSet
        Try
            sqlCmd = "SELECT CustNo, StockDate, ItemCode, OnhandQty, RetailPrice, RetailPrice2, ExpireDate, NumFacing"
            sqlCmd += " FROM CustomerStock"
            sqlCmd += " WHERE CustNo = " & CSQ(iCustNo)
            sqlCmd += " AND StockDate = " & CSQ(iStockDate)
            sqlCmd += " AND ItemCode = " & CSQ(iItemCode)

            ds = New DataSet
            Fill_DataSet(ds, "CustomerStock")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        GetCustStock = ds
    End Function

    Public Function GetCustStockByPeriod_(ByVal iYearMonth As String) As DataSet
        Dim ds As DataSet

        Return ds
    End Function

    Public Function GetCustStockByRouteByPeriod_(ByVal iRouteNo As String, ByVal iYearMonth As String) As DataSet
        Dim ds As DataSet

        Return ds
    End Function


    ''' <summary>
    ''' Returns one row per distinct StockDate of the customer, because GROUP BY collapses that
    ''' date's per-item rows. StockDateDisplay casts the stored value to DATETIME and formats it
    ''' with style 103, day/month/four-digit year in ten characters. A stored value SQL Server can't
    ''' cast makes the query fail, which shows the message and returns Nothing.
    ''' </summary>
    Public Function GetStockDate(ByVal iCustNo As String) As DataTable
        Dim dt As DataTable
        Try
            sqlCmd = "SELECT StockDate, CONVERT(VARCHAR(10), CAST(StockDate AS DATETIME), 103) AS StockDateDisplay" _
                   & " FROM CustomerStock" _
                   & " WHERE CustomerStock.CustNo = " & CSQ(iCustNo) _
                   & " GROUP BY CustomerStock.StockDate" _
                   & " ORDER BY CustomerStock.StockDate Asc"
            dt = New DataTable
            Fill_DataTable(dt, "StockDate")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            dt = Nothing
        End Try

        Return dt
    End Function
    ''' <summary>
    ''' Lists customers that have at least one stock row, one row per customer and route combination
    ''' because of the GROUP BY. When AllRoute is True, ByRoute is ignored.
    ''' </summary>
    Public Function GetCustStockByRoute(ByVal AllRoute As Boolean, ByVal ByRoute As String) As DataTable
        Dim dt As DataTable
        Try

            If AllRoute = False Then
                ' HAVING on the grouped RouteNo column keeps only groups on the requested route.
                ' Replace doubles each single quote so the value stays inside the literal; for
                ' example, a route A'B is sent as 'A''B'.
                sqlCmd = "SELECT CustomerStock.CustNo, Customer.CustName, Customer.RouteNo " _
                       & "FROM CustomerStock INNER JOIN Customer ON CustomerStock.CustNo = Customer.CustNo " _
                       & "GROUP BY CustomerStock.CustNo, Customer.CustName, Customer.RouteNo " _
                       & "HAVING Customer.RouteNo='" & Replace(ByRoute, "'", "''") & "'"
            Else
                sqlCmd = "SELECT CustomerStock.CustNo, Customer.CustName, Customer.RouteNo " _
                       & "FROM CustomerStock INNER JOIN Customer ON CustomerStock.CustNo = Customer.CustNo " _
                       & "GROUP BY CustomerStock.CustNo, Customer.CustName, Customer.RouteNo"
            End If

            dt = New DataTable
            Fill_DataTable(dt, "CustomerStock")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            dt = Nothing
        End Try

        Return dt
    End Function


    ''' <summary>
    ''' Joins Item to supply PackSize and ItemDesc, so the inner join drops stock rows whose
    ''' ItemCode has no Item row. Rows come newest StockDate first, with item codes ascending within
    ''' each date.
    ''' </summary>
    Public Function GetItemStockByCust(ByVal byCustNo As String) As DataTable
        Dim dt As DataTable
        Try
            sqlCmd = "SELECT CustomerStock.StockDate,CustomerStock.ItemCode,item.PackSize,CustomerStock.OnhandQty,Item.ItemDesc" _
                   & " FROM CustomerStock" _
                   & " INNER JOIN Item ON CustomerStock.ItemCode = Item.ItemCode" _
                   & " WHERE CustomerStock.CustNo = " & CSQ(byCustNo) _
                   & " ORDER BY CustomerStock.StockDate desc,CustomerStock.ItemCode asc"
            dt = New DataTable
            Fill_DataTable(dt, "ItemStock")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            dt = Nothing
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Looks for the customer's latest StockDate within the range, where BETWEEN includes both
    ''' ends. A date appears once per item row, but the descending order puts the most recent date
    ''' first, which is the value the scalar read takes. Failure returns an empty string.
    ''' </summary>
    Public Function GetLastStockDateByCust(ByVal iCustNo As String, ByVal iFromDate As String, ByVal iToDate As String) As String
        Dim LastStockDate As String

        Try
            sqlCmd = " SELECT StockDate "
            sqlCmd += " FROM CustomerStock"
            sqlCmd += " WHERE CustNo = " & CSQ(iCustNo)
            sqlCmd += " AND StockDate"
            sqlCmd += " BETWEEN " & CSQ(iFromDate)
            sqlCmd += " AND " & CSQ(iToDate)
            sqlCmd += " ORDER BY StockDate DESC"

            LastStockDate = Execute_Scalar_String()

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LastStockDate = ""
        End Try

        Return LastStockDate
    End Function

    ''' <summary>
    ''' Produces one row per StockDate in the range with the customer's total facing width, the sum
    ''' of NumFacing times the item's vWidth. For example, one item with 3 facings of width 10 and
    ''' another with 2 facings of width 5 on the same date give SUMFacing 40.
    ''' </summary>
    Public Function GetCustStockToReport(ByVal iCustNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As DataSet
        Try
            sqlCmd = " SELECT CS.CustNo,CS.StockDate" _
                    & " ,SUM(CS.NumFacing * Item.vWidth) as SUMFacing" _
                    & " FROM CustomerStock CS" _
                    & " INNER JOIN Item ON CS.ItemCode = Item.ItemCode" _
                   & " GROUP BY CS.CustNo,CS.StockDate" _
                    & " HAVING CS.CustNo = " & CSQ(iCustNo) _
                    & " AND CS.StockDate" _
                    & " BETWEEN " & CSQ(iFromDate) _
                    & " AND " & CSQ(iToDate)


            ds = New DataSet
            Fill_DataSet(ds, "CustStock")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        Return ds
    End Function
    ''' <summary>
    ''' Gives the same facing-width total for a single date, split by item class. With IsCOMP set it
    ''' keeps only class COMP items in category Comp9; otherwise it keeps every item outside class
    ''' COMP.
    ''' </summary>
    Public Function GetCustStockToReportBySales(ByVal iCustNo As String, ByVal iStockDate As String, ByVal IsCOMP As Boolean) As DataSet
        Dim ds As DataSet
        Try
            sqlCmd = " SELECT CS.CustNo,CS.StockDate" _
                    & " ,SUM(CS.NumFacing * Item.vWidth) AS SUMFacing" _
                    & " FROM CustomerStock CS" _
                    & " INNER JOIN Item ON CS.ItemCode = Item.ItemCode"
            ' These conditions extend the INNER JOIN's ON clause, so they drop rows just as a
            ' WHERE would. They must be appended before the GROUP BY text that follows. Under SQL
            ' null rules, an Item with a NULL ClassCode fails "<> 'COMP'" and is left out of both
            ' totals.
            If IsCOMP Then
                sqlCmd += " AND Item.ClassCode = 'COMP'"
                sqlCmd += " AND Item.CategoryCode = 'Comp9'"
            Else
                sqlCmd += " AND Item.ClassCode <> 'COMP'"
            End If
            sqlCmd += " GROUP BY CS.CustNo,CS.StockDate"
            sqlCmd += " HAVING CS.CustNo = " & CSQ(iCustNo)
            sqlCmd += " AND CS.StockDate = " & CSQ(iStockDate)


            ds = New DataSet
            Fill_DataSet(ds, "CustStock")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        Return ds
    End Function


    ''' <summary>
    ''' Sums facing width over items whose Class.GroupCode starts with the prefix chosen by
    ''' IsPowder, with one group per StockDate in the range. The descending sort puts the latest
    ''' date's sum first, which is what the scalar read returns. Facing starts at 0.0, so a failure
    ''' returns 0 after the message.
    ''' </summary>
    Public Function GetFacingOvaltine(ByVal iCustNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal IsPowder As Boolean) As Double
        Dim Facing As Double = 0.0
        Try
            sqlCmd = " SELECT SUM(CS.NumFacing * Item.vWidth) AS SUMFacing"
            sqlCmd += " FROM CustomerStock CS"
            sqlCmd += " INNER JOIN Item ON CS.ItemCode = Item.ItemCode"
            sqlCmd += " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            ' The prefix test sits in the Class join's ON clause. LIKE with % matches any
            ' GroupCode that begins with those two letters, so both 'OP' and 'OP1' match 'OP%'.
            If IsPowder Then
                sqlCmd += " AND Class.GroupCode LIKE 'OP%'"
            Else
                sqlCmd += " AND Class.GroupCode LIKE 'OU%'"
            End If
            sqlCmd += " GROUP BY CS.CustNo,CS.StockDate"
            sqlCmd += " HAVING CS.CustNo = " & CSQ(iCustNo)
            sqlCmd += " AND CS.StockDate"
            sqlCmd += " BETWEEN " & CSQ(iFromDate)
            sqlCmd += " AND " & CSQ(iToDate)
            sqlCmd += " ORDER BY CS.StockDate DESC"

            Facing = Execute_Scalar_Double()

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Facing
    End Function

    ''' <summary>
    ''' Mirrors the previous method with the 'MP%' and 'MU%' prefixes. Keep the two in step when the
    ''' grouping, date filter or sort changes.
    ''' </summary>
    Public Function GetFacingMilo(ByVal iCustNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal IsPowder As Boolean) As Double
        Dim Facing As Double = 0.0
        Try
            sqlCmd = " SELECT SUM(CS.NumFacing * Item.vWidth) AS SUMFacing"
            sqlCmd += " FROM CustomerStock CS"
            sqlCmd += " INNER JOIN Item ON CS.ItemCode = Item.ItemCode"
            sqlCmd += " INNER JOIN Class ON Item.ClassCode = Class.ClassCode"
            If IsPowder Then
                sqlCmd += " AND Class.GroupCode LIKE 'MP%'"
            Else
                sqlCmd += " AND Class.GroupCode LIKE 'MU%'"
            End If
            sqlCmd += " GROUP BY CS.CustNo,CS.StockDate"
            sqlCmd += " HAVING CS.CustNo = " & CSQ(iCustNo)
            sqlCmd += " AND CS.StockDate"
            sqlCmd += " BETWEEN " & CSQ(iFromDate)
            sqlCmd += " AND " & CSQ(iToDate)
            sqlCmd += " ORDER BY CS.StockDate DESC"

            Facing = Execute_Scalar_Double()

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Facing
    End Function



    ''' <summary>
    ''' Finds customers with stock rows in the range whose route belongs to the sales person,
    ''' walking Customer, then RouteInfo by RouteNo, then Sales. DISTINCT applies to the whole
    ''' selected row despite the parentheses, so repeated stock rows collapse to one row per CustNo,
    ''' CustName, ShortName and SalesNo combination.
    ''' </summary>
    Public Function GetCustomerBySales(ByVal SalesNo As String, ByVal FromDate As String, ByVal ToDate As String) As DataSet
        Dim ds As DataSet
        Try
            sqlCmd = " SELECT DISTINCT(CS.CustNo)"
            sqlCmd += " ,C.CustName,C.ShortName"
            sqlCmd += " ,S.SalesNo"
            sqlCmd += " FROM CustomerStock CS"
            sqlCmd += " INNER JOIN Customer C ON CS.CustNo = C.CustNo"
            sqlCmd += " INNER JOIN RouteInfo RI ON C.RouteNo = RI.RouteNo"
            sqlCmd += " INNER JOIN Sales S ON RI.SalesNo = S.SalesNo"
            sqlCmd += " WHERE S.SalesNo = " & CSQ(SalesNo)
            sqlCmd += " AND CS.StockDate"
            sqlCmd += " BETWEEN " & CSQ(FromDate)
            sqlCmd += " AND " & CSQ(ToDate)
            sqlCmd += " ORDER BY CS.CustNo"

            ds = New DataSet
            Fill_DataSet(ds, "Customer")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Lists the distinct customer groups among the same customers. The group is found by matching
    ''' Customer.Value1 to CustomerGroup.GroupCode, so customers whose Value1 matches no group drop
    ''' out.
    ''' </summary>
    Public Function SelectCustomerGroup(ByVal SalesNo As String, ByVal FromDate As String, ByVal ToDate As String) As DataSet
        Dim ds As DataSet
        Try
            sqlCmd = " SELECT DISTINCT(CG.GroupCode)"
            sqlCmd += " ,CG.GroupName"
            sqlCmd += " FROM CustomerStock CS "
            sqlCmd += " INNER JOIN Customer C ON CS.CustNo = C.CustNo"
            sqlCmd += " INNER JOIN CustomerGroup CG ON C.Value1 = CG.GroupCode"
            sqlCmd += " INNER JOIN RouteInfo RI ON C.RouteNo = RI.RouteNo"
            sqlCmd += " INNER JOIN Sales S ON RI.SalesNo = S.SalesNo"
            sqlCmd += " WHERE S.SalesNo = " & CSQ(SalesNo)
            sqlCmd += " AND CS.StockDate"
            sqlCmd += " BETWEEN " & CSQ(FromDate)
            sqlCmd += " AND " & CSQ(ToDate)
            sqlCmd += " ORDER BY CG.GroupCode"

            ds = New DataSet
            Fill_DataSet(ds, "CustomerGroup")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        Return ds
    End Function


    ''' <summary>
    ''' Narrows the customer list to one group. Passing a GroupCode returned by SelectCustomerGroup,
    ''' with the same sales person and dates, yields that group's members.
    ''' </summary>
    Public Function SelectCustomerByCustomerGroup(ByVal SalesNo As String, ByVal strGroupCode As String, ByVal FromDate As String, ByVal ToDate As String) As DataSet
        Dim ds As DataSet
        Try
            sqlCmd = " SELECT DISTINCT(CS.CustNo)"
            sqlCmd += " ,C.CustName,C.ShortName"
            sqlCmd += " FROM CustomerStock CS "
            sqlCmd += " INNER JOIN Customer C ON CS.CustNo = C.CustNo"
            sqlCmd += " INNER JOIN CustomerGroup CG ON C.Value1 = CG.GroupCode"
            sqlCmd += " INNER JOIN RouteInfo RI ON C.RouteNo = RI.RouteNo"
            sqlCmd += " INNER JOIN Sales S ON RI.SalesNo = S.SalesNo"
            sqlCmd += " WHERE S.SalesNo = " & CSQ(SalesNo)
            sqlCmd += " AND CG.GroupCode = " & CSQ(strGroupCode)
            sqlCmd += " AND CS.StockDate"
            sqlCmd += " BETWEEN " & CSQ(FromDate)
            sqlCmd += " AND " & CSQ(ToDate)
            sqlCmd += " ORDER BY CS.CustNo"

            ds = New DataSet
            Fill_DataSet(ds, "Customer")

        Catch ex As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds = Nothing
        End Try

        Return ds
    End Function


    ''' <summary>
    ''' Grouping by CustNo, StockDate and CategoryCode and then fixing all three in HAVING leaves at
    ''' most one group, and within it COUNT(DISTINCT CustNo) is 1. The query therefore yields 1 when
    ''' the customer counted any item of that category on that date, and no row otherwise.
    ''' </summary>
    Public Function GetCountDistribution(ByVal iCategoryCode As String, ByVal iCustNo As String, ByVal iStockDate As String) As Integer
        Dim tot As Integer
        Try
            sqlCmd = " SELECT COUNT(DISTINCT(CS.CustNo)) AS CountCust"
            sqlCmd += " FROM CustomerStock CS"
            sqlCmd += " INNER JOIN Item ON CS.ItemCode = Item.ItemCode"
            sqlCmd += " GROUP BY CS.CustNo,CS.StockDate,Item.CategoryCode"
            sqlCmd += " HAVING Item.CategoryCode = " & CSQ(iCategoryCode)
            sqlCmd += " AND CS.CustNo = " & CSQ(iCustNo)
            sqlCmd += " AND CS.StockDate = " & CSQ(iStockDate)

            tot = Execute_Scalar_Integer(False)

        Catch ex As Exception
            ' Unlike the read methods, failures here return 0 without a message box.
            tot = 0
        End Try

        Return tot
    End Function

    ''' <summary>
    ''' Counts the sales person's distinct customers that have at least one stock row in the range
    ''' for an item of the category. All filters sit in inner-join ON clauses and act like WHERE
    ''' conditions, and with no GROUP BY there is a single result row. For example, customer A with
    ''' five matching rows and customer B with one give 2.
    ''' </summary>
    Public Function GetCountDistributionBySales(ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iCategoryCode As String) As Integer
        Dim tot As Integer
        Try
            sqlCmd = " SELECT COUNT(DISTINCT(CS.CustNo)) AS CountCust"
            sqlCmd += " FROM CustomerStock CS"
            sqlCmd += " INNER JOIN Customer C ON CS.CustNo = C.CustNo"
            ' The date-range test on CS is placed in the Customer join's ON clause. That is
            ' allowed because CS is already in scope at that point.
            sqlCmd += " AND CS.StockDate"
            sqlCmd += " BETWEEN " & CSQ(iFromDate)
            sqlCmd += " AND " & CSQ(iToDate)
            sqlCmd += " INNER JOIN RouteInfo RI ON C.RouteNo = RI.RouteNo"
            sqlCmd += " INNER JOIN Sales S ON RI.SalesNo = S.SalesNo"
            sqlCmd += " AND S.SalesNo = " & CSQ(iSalesNo)
            sqlCmd += " INNER JOIN Item ON CS.ItemCode = Item.ItemCode"
            sqlCmd += " AND Item.CategoryCode = " & CSQ(iCategoryCode)

            tot = Execute_Scalar_Integer(False)

        Catch ex As Exception
            tot = 0
        End Try

        Return tot
    End Function


    ''' <summary>
    ''' Gives the same distinct-customer count one level up, adding Sales to Supervisor by SupNo so
    ''' that only sales people under the given supervisor contribute.
    ''' </summary>
    Public Function GetCountDistributionBySupervisor(ByVal iSupNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iCategoryCode As String) As Integer
        Dim tot As Integer
        Try
            sqlCmd = " SELECT COUNT(DISTINCT(CS.CustNo)) AS CountCust"
            sqlCmd += " FROM CustomerStock CS"
            sqlCmd += " INNER JOIN Customer C ON CS.CustNo = C.CustNo"
            sqlCmd += " AND CS.StockDate"
            sqlCmd += " BETWEEN " & CSQ(iFromDate)
            sqlCmd += " AND " & CSQ(iToDate)
            sqlCmd += " INNER JOIN RouteInfo RI ON C.RouteNo = RI.RouteNo"
            sqlCmd += " INNER JOIN Sales S ON RI.SalesNo = S.SalesNo"
            sqlCmd += " INNER JOIN Supervisor SP ON S.SupNo = SP.SupNo"
            sqlCmd += " AND SP.SupNo = " & CSQ(iSupNo)
            sqlCmd += " INNER JOIN Item ON CS.ItemCode = Item.ItemCode"
            sqlCmd += " AND Item.CategoryCode = " & CSQ(iCategoryCode)

            tot = Execute_Scalar_Integer(False)

        Catch ex As Exception
            tot = 0
        End Try

        Return tot
    End Function


    ''' <summary>
    ''' Adds one more level, from Supervisor to Manager by ManagerNo, so every route under the
    ''' manager's supervisors is counted. A customer reached through several paths is still counted
    ''' once.
    ''' </summary>
    Public Function GetCountDistributionByManager(ByVal iManagerNo As String, ByVal iFromDate As String, ByVal iToDate As String, ByVal iCategoryCode As String) As Integer
        Dim tot As Integer
        Try
            sqlCmd = " SELECT COUNT(DISTINCT(CS.CustNo)) AS CountCust"
            sqlCmd += " FROM CustomerStock CS"
            sqlCmd += " INNER JOIN Customer C ON CS.CustNo = C.CustNo"
            sqlCmd += " AND CS.StockDate"
            sqlCmd += " BETWEEN " & CSQ(iFromDate)
            sqlCmd += " AND " & CSQ(iToDate)
            sqlCmd += " INNER JOIN RouteInfo RI ON C.RouteNo = RI.RouteNo"
            sqlCmd += " INNER JOIN Sales S ON RI.SalesNo = S.SalesNo"
            sqlCmd += " INNER JOIN Supervisor SP ON S.SupNo = SP.SupNo"
            sqlCmd += " INNER JOIN Manager M ON SP.ManagerNo = M.ManagerNo"
            sqlCmd += " AND M.ManagerNo = " & CSQ(iManagerNo)
            sqlCmd += " INNER JOIN Item ON CS.ItemCode = Item.ItemCode"
            sqlCmd += " AND Item.CategoryCode = " & CSQ(iCategoryCode)

            tot = Execute_Scalar_Integer(False)

        Catch ex As Exception
            tot = 0
        End Try

        Return tot
    End Function

    ''' <summary>
    ''' Reads CustStockDetail joined to CustStockHeader by CountNo, taking the sales person and
    ''' CountDate from the header and the category from Item. It counts distinct item codes, so an
    ''' item counted at ten customers contributes 1. As a Friend method it is reachable only within
    ''' this assembly.
    ''' </summary>
    Friend Function Get_TotalCallCard(xSalesNo As String, xCategoryCode As String, xFromDate As String, xToDate As String) As Integer
        Dim tot As Integer = 0
        Try
            sqlCmd = " SELECT COUNT(DISTINCT d.ItemCode) FROM CustStockDetail d" _
                    & " INNER JOIN CustStockHeader h ON d.CountNo=h.CountNo" _
                    & " INNER JOIN Item i ON d.ItemCode=i.ItemCode" _
                    & " WHERE h.SalesNo = " & CSQ(xSalesNo) _
                    & " AND h.CountDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) _
                    & " AND i.CategoryCode = " & CSQ(xCategoryCode)

            tot = Execute_Scalar_Integer(False)
        Catch ex As Exception
            tot = 0
        End Try

        Return tot
    End Function

    ''' <summary>
    ''' Counts distinct item-and-customer strings for one item. CONCAT with an empty separator turns
    ''' ItemCode 'X1' and CustNo 'C2' into 'X1C2'. Because ItemCode is fixed, each distinct string
    ''' stands for one customer, so the result is the number of customers where the sales person
    ''' counted that item in the range.
    ''' </summary>
    Friend Function Get_TotalCallCard_Item(xSalesNo As String, xItemCode As String, xFromDate As String, xToDate As String) As Integer
        Dim tot As Integer = 0
        Try
            sqlCmd = " SELECT COUNT(DISTINCT CONCAT(d.ItemCode, '', h.CustNo)) FROM CustStockDetail d" _
                    & " INNER JOIN CustStockHeader h ON d.CountNo=h.CountNo" _
                    & " INNER JOIN Item i ON d.ItemCode=i.ItemCode" _
                    & " WHERE h.SalesNo = " & CSQ(xSalesNo) _
                    & " AND h.CountDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) _
                    & " AND i.ItemCode = " & CSQ(xItemCode)

            tot = Execute_Scalar_Integer(False)
        Catch ex As Exception
            tot = 0
        End Try

        Return tot
    End Function

    ''' <summary>
    ''' Works like Get_TotalCallCard, but the IN subquery accepts headers from every sales person
    ''' whose Sales row has the given BranchCode.
    ''' </summary>
    Friend Function Get_TotalCallCard_Branch(xBranchCode As String, xCategoryCode As String, xFromDate As String, xToDate As String) As Integer
        Dim tot As Integer = 0
        Try
            sqlCmd = " SELECT COUNT(DISTINCT d.ItemCode) FROM CustStockDetail d" _
                    & " INNER JOIN CustStockHeader h ON d.CountNo=h.CountNo" _
                    & " INNER JOIN Item i ON d.ItemCode=i.ItemCode" _
                    & " WHERE h.SalesNo IN (SELECT SalesNo FROM Sales WHERE BranchCode = " & CSQ(xBranchCode) & ")" _
                    & " AND h.CountDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) _
                    & " AND i.CategoryCode = " & CSQ(xCategoryCode)

            tot = Execute_Scalar_Integer(False)
        Catch ex As Exception
            tot = 0
        End Try

        Return tot
    End Function

    ''' <summary>
    ''' Branch form of the per-item count. Because pairs are distinct, a customer whose item was
    ''' counted by two sales people of the same branch adds only 1.
    ''' </summary>
    Friend Function Get_TotalCallCard_Branch_Item(xBranchCode As String, xItemCode As String, xFromDate As String, xToDate As String) As Integer
        Dim tot As Integer = 0
        Try
            sqlCmd = " SELECT COUNT(DISTINCT CONCAT(d.ItemCode, '', h.CustNo)) FROM CustStockDetail d" _
                    & " INNER JOIN CustStockHeader h ON d.CountNo=h.CountNo" _
                    & " INNER JOIN Item i ON d.ItemCode=i.ItemCode" _
                    & " WHERE h.SalesNo IN (SELECT SalesNo FROM Sales WHERE BranchCode = " & CSQ(xBranchCode) & ")" _
                    & " AND h.CountDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) _
                    & " AND i.ItemCode = " & CSQ(xItemCode)

            tot = Execute_Scalar_Integer(False)
        Catch ex As Exception
            tot = 0
        End Try

        Return tot
    End Function

End Class
