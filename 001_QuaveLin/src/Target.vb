''' <summary>
''' Reads and writes sales target rows: one row per salesperson, year-month, target type and target
''' code, with target and actual quantities, amounts, points and units. Every method builds a SQL
''' statement into the inherited sSqlCmdText through the private sql property, then calls an
''' inherited Database helper that is given no statement argument. The order is therefore always
''' assign first, then execute. On failure each method shows a message box and returns a fallback:
''' 0, Nothing, an empty table or the starting value of a local. Successful inserts, updates and one
''' delete variant are also passed to LANRERO.Save_Log.
''' </summary>
Public Class Target
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText field, so each assignment here replaces the statement left
    ''' by the previous call, and the helpers that follow it take no statement argument.
    ''' </summary>
    Private Property sql() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one Target row. The fields follow the column order of AddTarget's INSERT, and the
    ''' first four (SalesNo, YearMonth, TargetType, TargetCode) are the columns EditTarget uses to
    ''' locate the row it updates.
    ''' </summary>
    Structure TargetType
        Dim SalesNo As String
        Dim YearMonth As String
        Dim TargetType As String
        Dim TargetCode As String
        Dim TargetQty As Integer
        Dim TargetUnit As String
        Dim TargetUnitFactor As Double
        Dim ActualQty As Integer
        Dim TargetAmt As Double
        Dim ActualAmt As Double
        Dim TargetPoint As Integer
        Dim ActualPoint As Integer
        Dim ActualUnit As String
        Dim ActualUnitFactor As Double
    End Structure

    ''' <summary>
    ''' Returns the affected row count. If the insert throws, an error box is shown and recordAffect
    ''' is set to 0, so the value returned is 0.
    ''' </summary>
    Public Function AddTarget(ByVal record As TargetType) As Short
        Try
            ' Doubles are formatted with InvariantCulture so the decimal mark is always a dot. For
            ' example, 1234.5 becomes 1234.5 rather than 1234,5, whose comma would split the
            ' VALUES list into one extra value. Integers are concatenated directly, and strings go
            ' through CSQ.
            sql = "INSERT INTO Target(SalesNo, YearMonth, TargetType, TargetCode, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor) " & _
                  "VALUES(" & CSQ(record.SalesNo) & ", " & _
                             CSQ(record.YearMonth) & ", " & _
                             CSQ(record.TargetType) & ", " & _
                             CSQ(record.TargetCode) & ", " & _
                             record.TargetQty & ", " & _
                             CSQ(record.TargetUnit) & ", " & _
                             record.TargetUnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                             record.ActualQty & ", " & _
                             record.TargetAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                             record.ActualAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                             record.TargetPoint & ", " & _
                             record.ActualPoint & ", " & _
                             CSQ(record.ActualUnit) & ", " & _
                             record.ActualUnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' A row is logged only when at least one was inserted. This call puts its 1 in the
                ' second numeric argument, where the update uses the third and the year-month
                ' delete the fourth.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sql, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to target!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The reset makes a failed insert return 0, the same value as an insert that affected
            ' no rows.
            recordAffect = 0
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Updates only the ten non-key columns of the row whose four key fields match the record, so
    ''' SalesNo, YearMonth, TargetType and TargetCode cannot be changed through this method. If no
    ''' row matches, the result is 0 and nothing is logged.
    ''' </summary>
    Public Function EditTarget(ByVal record As TargetType) As Short
        Try
            ' The WHERE clause uses the same four fields that AddTarget inserts. A record built
            ' from a row read by a Get method therefore carries the values needed to find that row
            ' again.
            sql = "UPDATE Target SET TargetQty = " & record.TargetQty & _
                                 ", TargetUnit = " & CSQ(record.TargetUnit) & _
                                 ", TargetUnitFactor = " & record.TargetUnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
                                 ", ActualQty = " & record.ActualQty & _
                                 ", TargetAmt = " & record.TargetAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
                                 ", ActualAmt = " & record.ActualAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
                                 ", TargetPoint = " & record.TargetPoint & _
                                 ", ActualPoint = " & record.ActualPoint & _
                                 ", ActualUnit = " & CSQ(record.ActualUnit) & _
                                 ", ActualUnitFactor = " & record.ActualUnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
                  " WHERE SalesNo = " & CSQ(record.SalesNo) & _
                  " AND YearMonth = " & CSQ(record.YearMonth) & _
                  " AND TargetType = " & CSQ(record.TargetType) & _
                  " AND TargetCode = " & CSQ(record.TargetCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' This is logged only when the update matched at least one row.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sql, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes every row for the salesperson across all year-months and types, and writes no log
    ''' entry.
    ''' </summary>
    Public Function DeleteTargetBySalesNo(ByVal iSalesNo As String) As Short
        Try
            sql = "DELETE FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Narrows the delete to one salesperson and one target type, across all year-months. No log
    ''' entry is written.
    ''' </summary>
    Public Function DeleteTargetBySalesNoByType(ByVal iSalesNo As String, ByVal iTargetType As String) As Short
        Try
            sql = "DELETE FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " AND TargetType = " & CSQ(iTargetType)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes all types and codes for one salesperson in one year-month.
    ''' </summary>
    Public Function DeleteTargetBySalesNoByYearMonth(ByVal iSalesNo As String, ByVal iYearMonth As String) As Short
        Try
            sql = "DELETE FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " AND YearMonth = " & CSQ(iYearMonth)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                ' Unlike the other delete methods, this one writes a log entry when rows were
                ' removed.
                Call LANRERO.Save_Log(LANRERO.CurrentTask, "", sql, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' This is the narrowest delete. It leaves other types in the same month and the same type in
    ''' other months untouched, and writes no log entry.
    ''' </summary>
    Public Function DeleteTargetBySalesNoByYearMonthByType(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String) As Short
        Try
            sql = "DELETE FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " AND YearMonth = " & CSQ(iYearMonth)
            sql &= " AND TargetType = " & CSQ(iTargetType)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Returns every row for the salesperson, sorted by TargetCode, in a DataSet table named
    ''' "Target". Nothing is returned on error, so callers must tell that apart from an empty
    ''' result.
    ''' </summary>
    Public Function GetTargetBySalesNo(ByVal iSalesNo As String) As DataSet
        Try
            sql = "SELECT SalesNo, TargetType, TargetCode, YearMonth, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor"
            sql &= " FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " ORDER BY TargetCode"

            ' A fresh DataSet is built on each call, so results from earlier calls are never
            ' merged into it.
            Dim ds As New DataSet
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetTargetBySalesNoByYearMonth(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
        Try
            sql = "SELECT SalesNo, TargetType, TargetCode, YearMonth, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor"
            sql &= " FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " AND YearMonth = " & CSQ(iYearMonth)
            sql &= " ORDER BY TargetCode"

            Dim ds As New DataSet
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' This has the same column list and sort as the broader Get methods, with the month and type
    ''' filters added.
    ''' </summary>
    Public Function GetTargetBySalesNoByYearMonthByType(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String) As DataSet
        Try
            sql = "SELECT SalesNo, TargetType, TargetCode, YearMonth, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor"
            sql &= " FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " AND YearMonth = " & CSQ(iYearMonth)
            sql &= " AND TargetType = " & CSQ(iTargetType)
            sql &= " ORDER BY TargetCode"

            Dim ds As New DataSet
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' All four key columns are filtered, so the TargetCode sort has only one value to order by.
    ''' </summary>
    Public Function GetTargetBySalesNoByYearMonthByTypeByCode(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String, ByVal iTargetCode As String) As DataSet
        Try
            sql = "SELECT SalesNo, TargetType, TargetCode, YearMonth, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor"
            sql &= " FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " AND YearMonth = " & CSQ(iYearMonth)
            sql &= " AND TargetType = " & CSQ(iTargetType)
            sql &= " AND TargetCode = " & CSQ(iTargetCode)
            sql &= " ORDER BY TargetCode"

            Dim ds As New DataSet
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    'this function need all primary values
    Public Function GetTargetQty(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String, ByVal iTargetCode As String) As Integer
        ' The starting 0 is what a failed query returns, so callers cannot tell a failure from a
        ' stored quantity of 0.
        Dim qTarget As Integer = 0
        Try
            sql = "SELECT TargetQty"
            sql &= " FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " AND YearMonth = " & CSQ(iYearMonth)
            sql &= " AND TargetType = " & CSQ(iTargetType)
            sql &= " AND TargetCode = " & CSQ(iTargetCode)
            qTarget = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return qTarget
    End Function

    'this function need all primary values
    Public Function GetTargetAmt(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String, ByVal iTargetCode As String) As Double
        ' The starting 0 is also the result on failure. Execute_Scalar_Double is called without
        ' the False argument that the integer helper receives.
        Dim qTarget As Double = 0
        Try
            sql = "SELECT TargetAmt"
            sql &= " FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " AND YearMonth = " & CSQ(iYearMonth)
            sql &= " AND TargetType = " & CSQ(iTargetType)
            sql &= " AND TargetCode = " & CSQ(iTargetCode)
            qTarget = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return qTarget
    End Function

    ''' <summary>
    ''' Because YearMonth is a grouping column, the HAVING filters on the grouped values. This
    ''' yields one row per TargetType for that salesperson and month, in a table named "SumTarget".
    ''' </summary>
    Public Function GetSummaryTargetBySalesNoByYearMonth(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
        Try
            ' For example, type A rows with TargetQty 10 and 5 and a type B row with 3 give A 15
            ' and B 3, sorted by type. Amounts and points are not summed.
            sql = "SELECT T.SalesNo, T.TargetType, Sum(T.TargetQty) AS SumOfTarget"
            sql &= " FROM Target T"
            sql &= " GROUP BY T.SalesNo, T.TargetType, T.YearMonth"
            sql &= " HAVING T.SalesNo=" & CSQ(iSalesNo)
            sql &= " AND T.YearMonth = " & CSQ(iYearMonth)
            sql &= " ORDER BY T.TargetType"

            Dim ds As New DataSet
            Fill_DataSet(ds, "SumTarget")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Counts the target codes of one type for a salesperson and month. A failure returns the
    ''' starting 0.
    ''' </summary>
    Public Function GetCountBySalesNoByYearMonthByType(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String) As Integer
        Dim qTarget As Integer = 0
        Try
            sql = "SELECT Count(TargetCode)"
            sql &= " FROM Target"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            sql &= " AND YearMonth = " & CSQ(iYearMonth)
            sql &= " AND TargetType = " & CSQ(iTargetType)
            qTarget = Execute_Scalar_Integer(False)
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return qTarget
    End Function

    Public Function GetYearMonthAll() As DataSet
        ' This statement is assigned outside the Try, and each distinct salesperson and year-month
        ' pair appears once, sorted by both.
        sql = "select Distinct SalesNo,YearMonth from Target order by SalesNo,YearMonth"
        Dim dsYearMonth As New DataSet
        Try
            Fill_DataSet(dsYearMonth, "Target")
            Return dsYearMonth
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads from YearMonthBySales rather than Target, yet still names the resulting DataSet table
    ''' "Target".
    ''' </summary>
    Public Function GetYearMonthBySalesNo(ByVal iSalesNo As String) As DataSet
        Dim dsYearMonth As DataSet
        Try
            sql = "SELECT * FROM YearMonthBySales"
            sql &= " WHERE SalesNo = " & CSQ(iSalesNo)
            dsYearMonth = New DataSet
            Fill_DataSet(dsYearMonth, "Target")
            Return dsYearMonth
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetYearMonthBySalesNo(ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
        Dim dsYearMonth As DataSet
        Try
            sql = "SELECT * FROM YearMonthBySales"
            ' Between includes both bounds. If SalesNo is text, it compares as strings, so from
            ' "S1" to "S3" also matches "S10".
            sql &= " WHERE SalesNo Between " & CSQ(iFromSalesNo) & " AND " & CSQ(iToSalesNo)
            dsYearMonth = New DataSet
            Fill_DataSet(dsYearMonth, "Target")
            Return dsYearMonth
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists each year-month present for any salesperson once, oldest string first, in a table
    ''' named "YearMonth".
    ''' </summary>
    Public Function GetTargetPeriod() As DataSet
        Dim ds As DataSet
        Try
            sql = " select  DISTINCT YearMonth FROM Target ORDER BY YearMonth"
            ds = New DataSet

            Fill_DataSet(ds, "YearMonth")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" + ControlChars.CrLf + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' On error, the empty table named "Sales" is still returned instead of Nothing, so callers can
    ''' bind to it without a null check.
    ''' </summary>
    Public Function GetSalesLookup() As DataTable
        Dim dt As New DataTable("Sales")
        Try
            sql = " SELECT SalesNo, SalesName FROM Sales ORDER BY SalesNo"
            Fill_DataTable(dt, "Sales")
        Catch ex As Exception
            MessageBox.Show("Could not read sales data!" + ControlChars.CrLf + ex.Message, "GetSalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' MAX over TargetType returns the single greatest type string for the salesperson, so when
    ''' several types exist, only one is reported. On error, the starting value of Type is returned.
    ''' </summary>
    Public Function GetTargetType_Of_Salesman(ByVal _bySalesNo As String) As String
        Dim Type As String = ""

        Try
            sql = "SELECT MAX(TargetType) FROM target where salesno = " & CSQ(_bySalesNo)
            Type = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetTargetType")
        End Try

        Return Type
    End Function

End Class
