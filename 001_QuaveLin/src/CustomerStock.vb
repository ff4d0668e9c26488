Imports System.Data.SqlClient
Imports System.Data.Common

''' <summary>
''' Data-access class for customer stock counts: each method writes its SQL into strSQL, then calls
''' an inherited Database method (Fill_DataTable, Fill_DataSet or Execute_NonQuery). None of those
''' calls takes the SQL text as an argument, so strSQL must be fully built before the call, and a
''' later method overwrites the text left by an earlier one. Every method catches its own exception
''' and shows a message box instead of rethrowing.
''' </summary>
Public Class CustomerStock

    Inherits Database
    ''' <summary>
    ''' Private wrapper over the inherited sSqlCmdText field, so that assignments and appends here
    ''' build the command text the base-class execution methods run.
    ''' </summary>
    Private Property strSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' One CustomerStock row keyed by SalesNo, CustNo, StockDate and ItemCode. StockDate is a
    ''' string and goes into SQL through CSQ unchanged, so callers must pass it in the same text
    ''' form the table stores. Export is never read by AddCustomerStock or EditCustomerStock.
    ''' </summary>
    Public Structure CustomerStkType
        Dim SalesNo As String
        Dim CustNo As String
        Dim StockDate As String
        Dim ItemCode As String
        Dim OnhandQty As Integer
        Dim Export As Int16
    End Structure

    ''' <summary>
    ''' Reads stock-count headers joined to the customer name over a date range. When xByDocument is
    ''' True, the range is compared directly against the stored CountDate text. Otherwise,
    ''' last_modified is first formatted as yyyy/mm/dd, so iFromDate and iToDate must use that same
    ''' zero-padded yyyy/mm/dd form for the string BETWEEN to order correctly. Returns Nothing on
    ''' failure.
    ''' </summary>
    Function GetCallCardHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try

            strSQL = "select h.SalesNo,h.CountNo,c.CustNo,c.CustName,h.CountTime,h.CountStatus,h.Export,h.Longitude,h.Latitude "
            ' The two drivers need different date functions. Under MySQL, CountDate is parsed with
            ' the pattern '%Y/%m/%d' and reformatted as '%d/%m/%Y'. Otherwise, CAST plus CONVERT
            ' style 103 yields the same dd/mm/yyyy display text. Both branches expect CountDate to
            ' hold a parseable date string.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                strSQL += ", date_format(STR_TO_DATE(h.CountDate,'%Y/%m/%d'),'%d/%m/%Y') AS CountDateDisplay"
            Else
                strSQL += ", CONVERT(VARCHAR(10), CAST(h.CountDate AS DATETIME), 103) AS CountDateDisplay"
            End If

            strSQL += " from CustStockHeader h inner join Customer c on h.CustNo = c.CustNo "
            ' CSQ is applied to both bounds, and the same CSQ-built BETWEEN is used in every
            ' branch, so only the compared column expression changes with the driver.
            If xByDocument Then
                strSQL += " WHERE h.CountDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                    strSQL &= " WHERE date_format( h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Else
                    strSQL &= " WHERE CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End If
            End If

            ' These run after the WHERE clause already exists and before ORDER BY is appended, so
            ' anything they contribute lands inside the filter. The "h." prefix points their
            ' column references at CustStockHeader rather than the joined Customer table.
            mdlFunction.Filter_Security_Branch(strSQL, False, "h.")
            mdlFunction.Filter_Security_Sales(strSQL, False, "h.")

            ' Sorting by CountDate then CountTime lists the counts of one day in time order.
            strSQL += "order by h.CountDate,h.CountTime"

            ' The table is named CallCardHeader both in its constructor and in the Fill_DataTable
            ' call, so callers can look it up by that name.
            Dim tblCallCardHeader As New DataTable("CallCardHeader")
            Fill_DataTable(tblCallCardHeader, "CallCardHeader")
            Return tblCallCardHeader
        Catch ExceptionError As Exception
            MessageBox.Show("Could not read CallCardHeader data!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Callers receive Nothing rather than an empty table when the query fails, so they
            ' must test for it before binding.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same header query as GetCallCardHeaderByTime, narrowed to a single salesperson. The SalesNo
    ''' test comes first in the WHERE clause, so each date condition is joined with AND instead of
    ''' starting the clause. The same yyyy/mm/dd requirement applies to the bounds when xByDocument
    ''' is False.
    ''' </summary>
    Function GetCallCardHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            strSQL = "select h.SalesNo,h.CountNo,c.CustNo,c.CustName,h.CountTime,h.CountStatus,h.Export,h.Longitude,h.Latitude"
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' CountDate is unqualified here. It resolves only because the joined Customer
                ' columns used in this query do not include one of that name.
                strSQL &= " , date_format(STR_TO_DATE(CountDate,'%Y/%m/%d'),'%d/%m/%Y') AS CountDateDisplay"
            Else
                strSQL &= ", CONVERT(VARCHAR(10), CAST(CountDate AS DATETIME), 103) AS CountDateDisplay"
            End If

            strSQL &= " from CustStockHeader h inner join Customer c on h.CustNo = c.CustNo "
            strSQL &= " WHERE h.SalesNo = " & CSQ(iSalesNo)
            If xByDocument Then
                strSQL &= " AND h.CountDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                    strSQL &= " AND date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Else
                    strSQL &= " AND CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End If
            End If

            ' Applied with the same "h." prefix as in the unfiltered version, so the result is
            ' both limited to iSalesNo and subject to the branch and sales security rules.
            mdlFunction.Filter_Security_Branch(strSQL, False, "h.")
            mdlFunction.Filter_Security_Sales(strSQL, False, "h.")

            strSQL += "order by h.CountDate,h.CountTime"

            Dim tblCallCardHeader As New DataTable("CallCardHeader")
            Fill_DataTable(tblCallCardHeader, "CallCardHeader")
            Return tblCallCardHeader
        Catch ExceptionError As Exception
            MessageBox.Show("Could not read CallCardHeader data!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Reads the detail lines of one stock count; iOrderNo is matched against
    ''' CustStockDetail.CountNo. CountQtyDisplay divides the stored quantity by the unit factor: a
    ''' CountQty of 24 with a UnitFactor of 12 shows 2, and ifnull turns a missing factor into 1 so
    ''' the raw quantity is shown.
    ''' </summary>
    Function GetCCDetailByOrderNo(ByVal iOrderNo As String) As DataTable
        Try
            strSQL = "SELECT td.CountNo, td.ItemCode, i.ItemDesc, td.CountQty, (td.CountQty / ifnull(ui.UnitFactor,1)) as CountQtyDisplay, td.UnitCode, u.UnitName"
            ' ShowRightPromotion is emitted as an empty string so the returned table carries that
            ' column even though no database value backs it.
            strSQL &= ",td.RetailPrice, td.NumFacing,td.LastFlag,td.PromType,td.PromNo,td.PromCorrect,'' as ShowRightPromotion"
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' ExpiredDate gets the same per-driver conversion as CountDate above, producing
                ' dd/mm/yyyy text in ExpireDateDisplay.
                strSQL &= ", date_format(STR_TO_DATE(td.ExpiredDate,'%Y/%m/%d'),'%d/%m/%Y') AS ExpireDateDisplay"
            Else
                strSQL &= ", CONVERT(VARCHAR(10), CAST(td.ExpiredDate AS DATETIME), 103) AS ExpireDateDisplay"
            End If
            strSQL &= " FROM CustStockDetail td"
            strSQL &= " INNER JOIN Item i ON (td.ItemCode = i.ItemCode)"
            ' Unit is an inner join, so a line whose UnitCode has no Unit row is dropped.
            ' UnitOfItem is a left join, so a line without an item-specific factor is still
            ' returned, with a null factor.
            strSQL &= " INNER JOIN Unit u ON (td.UnitCode = u.UnitCode) LEFT JOIN UnitOfItem ui ON (td.ItemCode = ui.ItemCode and td.UnitCode = ui.UnitCode)"

            strSQL &= " WHERE td.CountNo = " & CSQ(iOrderNo)
            strSQL &= " ORDER BY td.ItemCode"

            Dim tblCallCardDetail As New DataTable("CallCardDetail")
            Fill_DataTable(tblCallCardDetail, "CallCardDetail")
            Return tblCallCardDetail
        Catch ExceptionError As Exception
            MessageBox.Show("Could not read CallCardDetail data!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Inserts one row from the record. String fields are quoted by CSQ, and OnhandQty is written
    ''' as an unquoted number via CStr. The return value is whatever Execute_NonQuery stored in
    ''' recordAffect, normally 1 for one inserted row. If the statement throws, the message box is
    ''' shown and the value recordAffect already held is returned.
    ''' </summary>
    Public Function AddCustomerStock(ByVal record As CustomerStkType) As Int16
        Try
            strSQL = "INSERT INTO CustomerStock(SalesNo, CustNo, StockDate, ItemCode, OnhandQty)"
            strSQL &= " VALUES(" & CSQ(record.SalesNo)
            strSQL &= ", " & CSQ(record.CustNo)
            strSQL &= ", " & CSQ(record.StockDate)
            strSQL &= ", " & CSQ(record.ItemCode)
            strSQL &= ", " & CStr(record.OnhandQty)
            strSQL &= ")"
            recordAffect = Execute_NonQuery(False)
        Catch ExceptionError As Exception
            MessageBox.Show("Could not add new record to CustomerStock!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Changes only OnhandQty. The row is found by all four key fields, so a record whose SalesNo,
    ''' CustNo, StockDate or ItemCode text differs from the stored row updates nothing, and the row
    ''' count returned is 0.
    ''' </summary>
    Public Function EditCustomerStock(ByVal record As CustomerStkType) As Int16
        Try
            strSQL = "UPDATE CustomerStock SET"
            strSQL &= " OnhandQty = " & CStr(record.OnhandQty)
            strSQL &= " WHERE SalesNo = " & CSQ(record.SalesNo)
            strSQL &= " AND CustNo = " & CSQ(record.CustNo)
            strSQL &= " AND StockDate = " & CSQ(record.StockDate)
            strSQL &= " AND ItemCode = " & CSQ(record.ItemCode)
            recordAffect = Execute_NonQuery(False)
        Catch ExceptionError As Exception
            MessageBox.Show("Could not edit record to CustomerStock!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' The widest delete: every stock row of the customer, across all salespeople, dates and items.
    ''' </summary>
    Public Function DeleteCustomerStock(ByVal iCustNo As String) As Int16
        Try
            strSQL = "DELETE FROM CustomerStock"
            strSQL &= " WHERE CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)
        Catch ExceptionError As Exception
            MessageBox.Show("Could not delete record out of CustomerStock!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes one customer's stock rows for a single StockDate, for every salesperson and item.
    ''' </summary>
    Public Function DeleteCustomerStock(ByVal iCustNo As String, ByVal iStockDate As String) As Int16
        Try
            strSQL = "DELETE FROM CustomerStock"
            strSQL &= " WHERE CustNo = " & CSQ(iCustNo)
            strSQL &= " AND StockDate = " & CSQ(iStockDate)
            recordAffect = Execute_NonQuery(False)
        Catch ExceptionError As Exception
            MessageBox.Show("Could not delete record out of CustomerStock!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes one item's row or rows for a customer on a date. SalesNo is not tested, so rows
    ''' recorded by different salespeople for that customer, date and item all go.
    ''' </summary>
    Public Function DeleteCustomerStock(ByVal iCustNo As String, ByVal iStockDate As String, ByVal iItemCode As String) As Int16
        Try
            strSQL = "DELETE FROM CustomerStock"
            strSQL &= " WHERE CustNo = " & CSQ(iCustNo)
            strSQL &= " AND StockDate = " & CSQ(iStockDate)
            strSQL &= " AND ItemCode = " & CSQ(iItemCode)
            recordAffect = Execute_NonQuery(False)
        Catch ExceptionError As Exception
            MessageBox.Show("Could not delete record out of CustomerStock!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes every customer's rows entered under one salesperson on one date, for example before
    ''' that day's counts are written again with AddCustomerStock.
    ''' </summary>
    Public Function DeleteCustomerStockBySales(ByVal iSalesNo As String, ByVal iStockDate As String) As Int16
        Try
            strSQL = "DELETE FROM CustomerStock"
            strSQL &= " WHERE SalesNo = " & CSQ(iSalesNo)
            strSQL &= " AND StockDate = " & CSQ(iStockDate)
            recordAffect = Execute_NonQuery(False)
        Catch ExceptionError As Exception
            MessageBox.Show("Could not delete record out of CustomerStock!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return recordAffect
    End Function


    ''' <summary>
    ''' Returns a DataSet whose table is named CustomerStock and holds every stock row of the
    ''' customer, unsorted.
    ''' </summary>
    Public Function GetCustomerStock(ByVal iCustNo As String) As DataSet
        Try
            strSQL = "SELECT SalesNo, CustNo, StockDate, ItemCode, OnhandQty"
            strSQL &= " FROM CustomerStock"
            strSQL &= " WHERE CustNo = " & CSQ(iCustNo)
            Dim tblCustomerStock As New DataSet
            Fill_DataSet(tblCustomerStock, "CustomerStock")
            Return tblCustomerStock
        Catch ExceptionError As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same as the single-argument overload, further limited to one StockDate matched as exact
    ''' text.
    ''' </summary>
    Public Function GetCustomerStock(ByVal iCustNo As String, ByVal iStockDate As String) As DataSet
        Try
            strSQL = "SELECT SalesNo, CustNo, StockDate, ItemCode, OnhandQty"
            strSQL &= " FROM CustomerStock"
            strSQL &= " WHERE CustNo = " & CSQ(iCustNo)
            strSQL &= " AND StockDate = " & CSQ(iStockDate)
            Dim tblCustomerStock As New DataSet
            Fill_DataSet(tblCustomerStock, "CustomerStock")
            Return tblCustomerStock
        Catch ExceptionError As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists stock rows with customer name, item description and pack size. This query has no MySQL
    ''' branch: CONVERT styles 103 and 111 are always used. When xByDocument is False, the bounds
    ''' must be yyyy/mm/dd text to compare against the style-111 output.
    ''' </summary>
    Public Function GetCustomerStockByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try

            strSQL = " SELECT s.SalesNo, s.CustNo, c.CustName, s.StockDate, CONVERT(VARCHAR(10), CAST(s.StockDate AS DATETIME), 103) As StockDate_Display, s.ItemCode, i.ItemDesc, i.PackSize, s.OnhandQty"
            strSQL &= " FROM CustomerStock s"
            strSQL &= " INNER JOIN Customer c ON s.CustNo = c.CustNo"
            strSQL &= " INNER JOIN Item i ON s.ItemCode = i.ItemCode"
            If xByDocument Then
                strSQL &= " WHERE s.StockDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                strSQL &= " WHERE CONVERT(VARCHAR(10), s.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End If

            ' The branch filter gets the customer alias and the sales filter gets no prefix,
            ' unlike the header queries, which pass "h." to both.
            mdlFunction.Filter_Security_Branch(strSQL, False, "C.")
            mdlFunction.Filter_Security_Sales(strSQL, False)

            ' This ORDER BY string starts with a space, so it appends cleanly after the WHERE text
            ' and after whatever the filters leave.
            strSQL &= " ORDER BY s.StockDate, s.CustNo, s.ItemCode"

            Dim tblCustomerStock As New DataSet
            Fill_DataSet(tblCustomerStock, "CustomerStock")
            Return tblCustomerStock
        Catch ExceptionError As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Per-salesperson version of GetCustomerStockByTime. No branch or sales security filter is
    ''' called here, so the result depends only on iSalesNo and the date range.
    ''' </summary>
    Public Function GetCustomerStockBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            strSQL = " SELECT s.SalesNo, s.CustNo, c.CustName, s.StockDate, CONVERT(VARCHAR(10), CAST(s.StockDate AS DATETIME), 103) As StockDate_Display, s.ItemCode, i.ItemDesc, i.PackSize, s.OnhandQty"
            strSQL &= " FROM CustomerStock s"
            strSQL &= " INNER JOIN Customer c ON s.CustNo = c.CustNo"
            strSQL &= " INNER JOIN Item i ON s.ItemCode = i.ItemCode"
            strSQL &= " WHERE s.SalesNo = " & CSQ(iSalesNo)
            If xByDocument Then
                strSQL &= " AND s.StockDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                strSQL &= " AND CONVERT(VARCHAR(10), s.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End If
            strSQL &= " ORDER BY s.StockDate, s.CustNo, s.ItemCode"

            Dim tblCustomerStock As New DataSet
            Fill_DataSet(tblCustomerStock, "CustomerStock")
            Return tblCustomerStock
        Catch ExceptionError As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the distinct customers on a route that have any stock row with StockDate in the
    ''' range. The subquery restricts CustNo to the route's members. The GROUP BY collapses a
    ''' customer with, say, five items on two dates into one row.
    ''' </summary>
    Public Function GetCustomerStockByRouteByDate(ByVal iRouteNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            strSQL = "SELECT s.CustNo, c.CustName"
            strSQL &= " FROM CustomerStock s"
            strSQL &= " INNER JOIN Customer c ON s.CustNo = c.CustNo"
            strSQL &= " WHERE s.CustNo IN (SELECT CustNo FROM CustomerRoute WHERE RouteNo = " & CSQ(iRouteNo) & ")"
            ' StockDate is compared as text between the two CSQ-quoted bounds, so they must share
            ' the stored format for the range to hold.
            strSQL &= " AND (StockDate Between  " & CSQ(iFromDate) & " And " & CSQ(iToDate) & ")"
            strSQL &= " GROUP BY s.CustNo, c.CustName"
            strSQL &= " ORDER BY s.CustNo"
            Dim tblCustomerStock As New DataSet
            Fill_DataSet(tblCustomerStock, "CustomerStock")
            Return tblCustomerStock
        Catch ExceptionError As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns every stock row of one customer within the StockDate range, with item details. ORDER
    ''' BY uses only CustNo, which is the same for every row, so the query leaves the order of dates
    ''' and items unspecified.
    ''' </summary>
    Public Function GetCustomerStockByCustByDate(ByVal iCustNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            strSQL = "SELECT s.CustNo, c.CustName, s.StockDate, s.ItemCode, i.ItemDesc, i.PackSize, s.OnhandQty"
            strSQL &= " FROM CustomerStock s"
            strSQL &= " INNER JOIN Customer c ON s.CustNo = c.CustNo"
            strSQL &= " INNER JOIN Item i ON s.ItemCode = i.ItemCode"
            strSQL &= " WHERE s.CustNo = " & CSQ(iCustNo)
            strSQL &= " AND (StockDate Between  " & CSQ(iFromDate) & " And " & CSQ(iToDate) & ")"
            strSQL &= " ORDER BY s.CustNo"
            Dim tblCustomerStock As New DataSet
            Fill_DataSet(tblCustomerStock, "CustomerStock")
            Return tblCustomerStock
        Catch ExceptionError As Exception
            MessageBox.Show("Could not read CustomerStock data!" & vbCrLf & ExceptionError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
End Class
