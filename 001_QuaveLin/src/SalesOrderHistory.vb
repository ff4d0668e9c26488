''' <summary>
''' Reads and writes rows of the SalesOrderHistory table, where each row holds target and actual
''' figures for one sales number, year-month, target type and target code. Every method first builds
''' one SQL statement in the inherited sSqlCmdText field through the sqlString property, then calls
''' the inherited Execute_NonQuery or Fill_DataSet without passing the text, so the statement must
''' be complete before that call. Write methods store the call's result in the inherited
''' recordAffect field and return it, or -1 after showing an error box. Read methods return a new
''' DataSet, or Nothing after showing an error box.
''' </summary>
Public Class SalesOrderHistory
    Inherits Database
    ''' <summary>
    ''' Private alias for the inherited command-text field, so each assignment here replaces the
    ''' statement that the next Execute_NonQuery or Fill_DataSet call uses.
    ''' </summary>
    Private Property sqlString() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Field set matching the table's columns: the first four fields identify a row
    ''' (EditSalesOrdHist matches on all of them), and the rest are the stored figures.
    ''' </summary>
    Public Structure SalesOrdHistType
        Public SalesNo As String
        Public YearMonth As String
        Public TargetType As String
        Public TargetCode As String
        Public TargetQty As Integer
        Public ActualQty As Integer
        Public TargetAmt As Integer
        Public ActualAmt As Integer
        ''' <summary>
        ''' Only non-integer figure; it is written with invariant formatting in both insert and
        ''' update.
        ''' </summary>
        Public Progressive As Double
    End Structure


    ''' <summary>
    ''' Builds one INSERT with the four key strings passed through mFunction.CSQ and the numeric
    ''' fields appended as literal numbers, then returns the Execute_NonQuery result as a Short.
    ''' </summary>
    Public Function AddSalesOrdHist(ByVal record As SalesOrdHistType) As Short

        Try
            sqlString = "INSERT INTO SalesOrderHistory(SalesNo, YearMonth, TargetType, TargetCode, TargetQty, ActualQty, TargetAmt, ActualAmt, Progressive)"
            sqlString &= " VALUES("
            sqlString &= mFunction.CSQ(record.SalesNo)
            sqlString &= ", " & mFunction.CSQ(record.YearMonth)
            sqlString &= ", " & mFunction.CSQ(record.TargetType)
            sqlString &= ", " & mFunction.CSQ(record.TargetCode)
            sqlString &= ", " & record.TargetQty
            sqlString &= ", " & record.ActualQty
            sqlString &= ", " & record.TargetAmt
            sqlString &= ", " & record.ActualAmt
            ' Invariant culture keeps a period as the decimal mark, so 12.5 becomes "12.5" rather
            ' than "12,5", which would add an extra value to the VALUES list under a comma-decimal
            ' culture.
            sqlString &= ", " & record.Progressive.ToString(System.Globalization.CultureInfo.InvariantCulture)
            sqlString &= ")"
            recordAffect = Me.Execute_NonQuery(False)

        Catch ex As Exception
            ' -1 tells the caller the statement threw, as distinct from whatever count
            ' Execute_NonQuery returned.
            recordAffect = -1
            MessageBox.Show("Could not add new record to SalesOrderHistory!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Overwrites only the four figures; the four key fields only select the row, so this method
    ''' cannot move a record to another month, type or code.
    ''' </summary>
    Public Function EditSalesOrdHist(ByVal record As SalesOrdHistType) As Short

        Try
            sqlString = "UPDATE SalesOrderHistory SET"
            sqlString &= " TargetQty = " & record.TargetQty
            sqlString &= " , ActualQty = " & record.ActualQty
            sqlString &= " , TargetAmt = " & record.TargetAmt
            sqlString &= " , ActualAmt = " & record.ActualAmt
            sqlString &= " , Progressive = " & record.Progressive.ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' All four key columns must match, so a record whose key differs in any field is not
            ' updated.
            sqlString &= " WHERE SalesNo = " & mFunction.CSQ(record.SalesNo)
            sqlString &= " AND YearMonth = " & mFunction.CSQ(record.YearMonth)
            sqlString &= " AND TargetType = " & mFunction.CSQ(record.TargetType)
            sqlString &= " AND TargetCode = " & mFunction.CSQ(record.TargetCode)
            recordAffect = Me.Execute_NonQuery(False)

        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not edit record to SalesOrderHistory!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes every month and target of one sales number in a single statement.
    ''' </summary>
    Public Function DeleteSalesOrdHistBySalesNo(ByVal iSalesNo As String) As Short
        Try
            sqlString = "DELETE FROM SalesOrderHistory"
            sqlString &= " WHERE SalesNo = " & mFunction.CSQ(iSalesNo)
            recordAffect = Me.Execute_NonQuery(False)

        Catch ex As Exception
            recordAffect = -1
            ' Shares the edit wording of the error text even though this is a delete.
            MessageBox.Show("Could not edit record to SalesOrderHistory!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Narrower delete: only the rows for one sales number within one year-month.
    ''' </summary>
    Public Function DeleteSalesOrdHistBySalesNoByYearMonth(ByVal iSalesNo As String, iYearMonth As String) As Short
        Try
            sqlString = "DELETE FROM SalesOrderHistory"
            sqlString &= " WHERE SalesNo = " & mFunction.CSQ(iSalesNo)
            sqlString &= " AND YearMonth = " & mFunction.CSQ(iYearMonth)
            recordAffect = Me.Execute_NonQuery(False)

        Catch ex As Exception
            recordAffect = -1
            MessageBox.Show("Could not edit record to SalesOrderHistory!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Returns all history for one sales number; rows are grouped by month, then type, then code.
    ''' </summary>
    Public Function GetSalesOrdHistBySalesNo(ByVal iSalesNo As String) As DataSet

        Try
            sqlString = "SELECT SalesNo, YearMonth, TargetType, TargetCode, TargetQty, ActualQty, TargetAmt, ActualAmt, Progressive"
            sqlString &= " FROM SalesOrderHistory"
            sqlString &= " WHERE SalesNo = " & mFunction.CSQ(iSalesNo)
            sqlString &= " ORDER BY YearMonth, TargetType, TargetCode"
            Dim dsSalesOrdHist As New DataSet
            ' The rows land in a DataTable named "SalesOrderHistory", which callers use to find
            ' them in the DataSet.
            Fill_DataSet(dsSalesOrdHist, "SalesOrderHistory")
            Return dsSalesOrdHist
        Catch ex As Exception
            MessageBox.Show("Could not read SalesOrderHistory data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Nothing, rather than an empty DataSet, signals a failure, so callers must test for
            ' it before reading tables.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same columns, filtered to one month; ordering starts at TargetType because the month is
    ''' fixed.
    ''' </summary>
    Public Function GetSalesOrdHistBySalesNoByYearMonth(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet

        Try
            sqlString = "SELECT SalesNo, YearMonth, TargetType, TargetCode, TargetQty, ActualQty, TargetAmt, ActualAmt, Progressive"
            sqlString &= " FROM SalesOrderHistory"
            sqlString &= " WHERE SalesNo = " & mFunction.CSQ(iSalesNo)
            sqlString &= " AND YearMonth = " & mFunction.CSQ(iYearMonth)
            sqlString &= " ORDER BY TargetType, TargetCode"
            Dim dsSalesOrdHist As New DataSet
            Fill_DataSet(dsSalesOrdHist, "SalesOrderHistory")
            Return dsSalesOrdHist
        Catch ex As Exception
            MessageBox.Show("Could not read SalesOrderHistory data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Filtered by sales number, month and target type, so only TargetCode is left to order by.
    ''' </summary>
    Public Function GetSalesOrdHistBySalesNoByYearMonthByType(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String) As DataSet

        Try
            sqlString = "SELECT SalesNo, YearMonth, TargetType, TargetCode, TargetQty, ActualQty, TargetAmt, ActualAmt, Progressive"
            sqlString &= " FROM SalesOrderHistory"
            sqlString &= " WHERE SalesNo = " & mFunction.CSQ(iSalesNo)
            sqlString &= " AND YearMonth = " & mFunction.CSQ(iYearMonth)
            sqlString &= " AND TargetType = " & mFunction.CSQ(iTargetType)
            sqlString &= " ORDER BY TargetCode"
            Dim dsSalesOrdHist As New DataSet
            Fill_DataSet(dsSalesOrdHist, "SalesOrderHistory")
            Return dsSalesOrdHist
        Catch ex As Exception
            MessageBox.Show("Could not read SalesOrderHistory data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads every column of GroupYearMonthOfOrderHistory but files the result under the table name
    ''' "SalesOrderHistory", like the other readers.
    ''' </summary>
    Public Function GetYearMonthAll() As DataSet
        Try
            sqlString = "SELECT * FROM GroupYearMonthOfOrderHistory"
            Dim dsSalesOrdHist As New DataSet
            Fill_DataSet(dsSalesOrdHist, "SalesOrderHistory")
            Return dsSalesOrdHist
        Catch ex As Exception
            MessageBox.Show("Could not read SalesOrderHistory data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists each distinct YearMonth once, in a table named "YearMonth".
    ''' </summary>
    Public Function GetSalesOrdHistPeriod() As DataSet
        Try
            sqlString = "SELECT DISTINCT YearMonth FROM GroupYearMonthOfOrderHistory"
            ' YearMonth is text, so the order follows the stored strings, which matches time order
            ' only when all values share one fixed-width format.
            sqlString &= " ORDER BY YearMonth"
            Dim dsPeriod As New DataSet
            Fill_DataSet(dsPeriod, "YearMonth")
            Return dsPeriod
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
End Class
