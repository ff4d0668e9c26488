''' <summary>
''' Reads and writes sales targets in the Target table and looks up salesmen, item units and
''' category classes, all through the inherited Database helpers. Each method first builds a SQL
''' statement in the shared cmdText field and then calls an inherited execute or fill helper, so the
''' statement is always assigned before that helper call. The TargetType structure carries one row:
''' AddTarget inserts every field, while EditTarget locates the row by SalesNo, YearMonth,
''' TargetTypeCode and TargetCode and overwrites the rest. Errors are caught inside each method and
''' shown in a message box instead of being thrown to the caller, and most methods then return 0, an
''' empty string or Nothing.
''' </summary>
Public Class Target
    Inherits Database

    ''' <summary>
    ''' One Target row in memory; the trailing comments give the column sizes, and the first four
    ''' fields together pick out a row for EditTarget and the lookup methods.
    ''' </summary>
    Public Structure TargetType
        Dim SalesNo As String               'Char(10)
        Dim YearMonth As String             'Char(6)
        ''' <summary>
        ''' Written to and matched against the column named TargetType, not TargetTypeCode.
        ''' </summary>
        Dim TargetTypeCode As String        'Char(1)
        Dim TargetCode As String            'Char(20)
        Dim TargetQty As Integer            'int
        Dim TargetUnit As String            'Char(15)
        ''' <summary>
        ''' Like the other Double fields, this is formatted with the invariant culture before it
        ''' goes into SQL text.
        ''' </summary>
        Dim TargetUnitFactor As Double      'Int
        Dim ActualQty As Integer            'int
        Dim TargetAmt As Double             'money
        Dim ActualAmt As Double             'money
        Dim TargetPoint As Integer
        Dim ActualPoint As Integer
        Dim ActualUnit As String
        Dim ActualUnitFactor As Double
    End Structure

    Public Sub New()

    End Sub
    
    ''' <summary>
    ''' Returns the count from Execute_NonQuery, or 0 after an error, so callers can treat a
    ''' positive result as success.
    ''' </summary>
    Public Function AddTarget(ByVal record As TargetType) As Int16
        Try
            ' Doubles use InvariantCulture so the decimal separator is always a point; under a
            ' comma-decimal culture 1.5 would print as "1,5", and the comma would split it into
            ' two values and break the column count. Integers are concatenated directly because
            ' they have no decimal part.
            cmdText = "INSERT INTO Target(SalesNo, YearMonth, TargetType, TargetCode, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor) VALUES(" & CSQ(record.SalesNo) & ", " & CSQ(record.YearMonth) & ", " & CSQ(record.TargetTypeCode) & ", " & CSQ(record.TargetCode) & ", " & record.TargetQty & ", " & CSQ(record.TargetUnit) & ", " & record.TargetUnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & record.ActualQty & ", " & record.TargetAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & record.ActualAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & record.TargetPoint & ", " & record.ActualPoint & ", " & CSQ(record.ActualUnit) & ", " & record.ActualUnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
            recordAffect = Execute_NonQuery()
            ' A log entry is written only when a row was reported as affected; the insert, edit
            ' and delete-by-month calls differ only in which of the last five arguments is 1.
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not add new record to target!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Resetting to 0 keeps a count from an earlier call on this instance from being
            ' returned after a failure.
            recordAffect = 0
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' The four key fields are used only in the WHERE clause, so this method cannot move a target
    ''' to another salesman, month, type or code; that takes a delete followed by AddTarget.
    ''' </summary>
    Public Function EditTarget(ByVal record As TargetType) As Int16
        Try
            cmdText = "UPDATE Target SET TargetQty = " & record.TargetQty & ", TargetUnit = " & CSQ(record.TargetUnit) & ", TargetUnitFactor = " & record.TargetUnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", ActualQty = " & record.ActualQty & ", TargetAmt = " & record.TargetAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", ActualAmt = " & record.ActualAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", TargetPoint = " & record.TargetPoint & ", ActualPoint = " & record.ActualPoint & ", ActualUnit = " & CSQ(record.ActualUnit) & ", ActualUnitFactor = " & record.ActualUnitFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE SalesNo = " & CSQ(record.SalesNo) & " AND YearMonth = " & CSQ(record.YearMonth) & " AND TargetType = " & CSQ(record.TargetTypeCode) & " AND TargetCode = " & CSQ(record.TargetCode)
            recordAffect = Execute_NonQuery()
            ' If the four key values match no row, the reported count decides whether anything is
            ' logged.
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes every target of the salesman across all months and types; nothing is logged.
    ''' </summary>
    Public Function DeleteTargetBySalesNo(ByVal iSalesNo As String) As Int16
        Try
            cmdText = "DELETE FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes one target type for the salesman across all months; nothing is logged.
    ''' </summary>
    Public Function DeleteTargetBySalesNoByType(ByVal iSalesNo As String, ByVal iTargetType As String) As Int16
        Try
            cmdText = "DELETE FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " AND TargetType = " & CSQ(iTargetType)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Of the four delete methods, this is the only one that writes a log entry.
    ''' </summary>
    Public Function DeleteTargetBySalesNoByYearMonth(ByVal iSalesNo As String, ByVal iYearMonth As String) As Int16
        Try
            cmdText = "DELETE FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " AND YearMonth = " & CSQ(iYearMonth)
            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                LANRERO.Save_Log(LANRERO.CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' The narrowest delete: one salesman, one month, one target type, all codes.
    ''' </summary>
    Public Function DeleteTargetBySalesNoByYearMonthByType(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String) As Int16
        Try
            cmdText = "DELETE FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " AND YearMonth = " & CSQ(iYearMonth)
            cmdText += " AND TargetType = " & CSQ(iTargetType)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            MessageBox.Show("Could not edit record to target!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Returns a DataSet whose table is named "Target", with rows of every month and type mixed and
    ''' sorted only by TargetCode; returns Nothing after an error, so callers must check before
    ''' using it.
    ''' </summary>
    Public Function GetTargetBySalesNo(ByVal iSalesNo As String) As DataSet
        Try
            cmdText = "SELECT SalesNo, TargetType, TargetCode, YearMonth, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor"
            cmdText += " FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " ORDER BY TargetCode"
            Dim ds As DataSet = New DataSet()
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same columns and table name as GetTargetBySalesNo, limited to one month.
    ''' </summary>
    Public Function GetTargetBySalesNoByYearMonth(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
        Try
            cmdText = "SELECT SalesNo, TargetType, TargetCode, YearMonth, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor"
            cmdText += " FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " AND YearMonth = " & CSQ(iYearMonth)
            cmdText += " ORDER BY TargetCode"
            Dim ds As DataSet = New DataSet()
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds the target type filter; the result can still hold several codes, sorted by TargetCode.
    ''' </summary>
    Public Function GetTargetBySalesNoByYearMonthByType(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String) As DataSet
        Try
            cmdText = "SELECT SalesNo, TargetType, TargetCode, YearMonth, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor"
            cmdText += " FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " AND YearMonth = " & CSQ(iYearMonth)
            cmdText += " AND TargetType = " & CSQ(iTargetType)
            cmdText += " ORDER BY TargetCode"
            Dim ds As DataSet = New DataSet()
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Filters on all four columns EditTarget uses to find a row, so this is the read counterpart
    ''' of an edit; the ORDER BY matters only if several rows share those four values.
    ''' </summary>
    Public Function GetTargetBySalesNoByYearMonthByTypeByCode(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String, ByVal iTargetCode As String) As DataSet
        Try
            cmdText = "SELECT SalesNo, TargetType, TargetCode, YearMonth, TargetQty, TargetUnit, TargetUnitFactor, ActualQty, TargetAmt, ActualAmt, TargetPoint, ActualPoint, ActualUnit, ActualUnitFactor"
            cmdText += " FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " AND YearMonth = " & CSQ(iYearMonth)
            cmdText += " AND TargetType = " & CSQ(iTargetType)
            cmdText += " AND TargetCode = " & CSQ(iTargetCode)
            cmdText += " ORDER BY TargetCode"
            Dim ds As DataSet = New DataSet()
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the single TargetQty value for the four key values; the 0 set beforehand is what the
    ''' caller gets after an error.
    ''' </summary>
    Public Function GetTargetQty(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String, ByVal iTargetCode As String) As Integer
        Dim TargetQty As Integer = 0
        Try
            cmdText = "SELECT TargetQty"
            cmdText += " FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " AND YearMonth = " & CSQ(iYearMonth)
            cmdText += " AND TargetType = " & CSQ(iTargetType)
            cmdText += " AND TargetCode = " & CSQ(iTargetCode)
            TargetQty = Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return TargetQty
    End Function

    ''' <summary>
    ''' Works like GetTargetQty, but the local named TargetQty holds the TargetAmt value as a
    ''' Double.
    ''' </summary>
    Public Function GetTargetAmt(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String, ByVal iTargetCode As String) As Double
        Dim TargetQty As Double = 0
        Try
            cmdText = "SELECT TargetAmt"
            cmdText += " FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " AND YearMonth = " & CSQ(iYearMonth)
            cmdText += " AND TargetType = " & CSQ(iTargetType)
            cmdText += " AND TargetCode = " & CSQ(iTargetCode)
            TargetQty = Execute_Scalar_Double()
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return TargetQty
    End Function

    ''' <summary>
    ''' Totals TargetQty per target type for one salesman and month. For example, type A rows of 10
    ''' and 5 and one type B row of 3 give two rows, A = 15 and B = 3, in a table named "SumTarget".
    ''' </summary>
    Public Function GetSummaryTargetBySalesNoByYearMonth(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
        Try
            cmdText = "SELECT T.SalesNo, T.TargetType, Sum(T.TargetQty) AS SumOfTarget"
            cmdText += " FROM Target T"
            ' YearMonth is grouped on but not selected, which is what lets the HAVING clause below
            ' filter on it.
            cmdText += " GROUP BY T.SalesNo, T.TargetType, T.YearMonth"
            cmdText += " HAVING T.SalesNo=" & CSQ(iSalesNo)
            cmdText += " AND T.YearMonth = " & CSQ(iYearMonth)
            cmdText += " ORDER BY T.TargetType"
            Dim ds As DataSet = New DataSet()
            Fill_DataSet(ds, "SumTarget")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Count(TargetCode) counts only rows whose TargetCode is not NULL; the result is held in the
    ''' local named TargetCode.
    ''' </summary>
    Public Function GetCountBySalesNoByYearMonthByType(ByVal iSalesNo As String, ByVal iYearMonth As String, ByVal iTargetType As String) As Integer
        Dim TargetCode As Integer = 0
        Try
            cmdText = "SELECT Count(TargetCode)"
            cmdText += " FROM Target"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdText += " AND YearMonth = " & CSQ(iYearMonth)
            cmdText += " AND TargetType = " & CSQ(iTargetType)
            TargetCode = Execute_Scalar_Integer()
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return TargetCode
    End Function

    ''' <summary>
    ''' One row per distinct salesman and month pair across the whole table, sorted by salesman and
    ''' then month.
    ''' </summary>
    Public Function GetYearMonthAll() As DataSet
        Try
            cmdText = "select Distinct SalesNo,YearMonth from Target order by SalesNo,YearMonth"
            Dim ds As New DataSet
            Call Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads from YearMonthBySales rather than Target; the columns returned are whatever that
    ''' source has, because of SELECT *.
    ''' </summary>
    Public Function GetYearMonthBySalesNo(ByVal iSalesNo As String) As DataSet
        Try
            cmdText = "SELECT * FROM YearMonthBySales"
            cmdText += " WHERE SalesNo = " & CSQ(iSalesNo)
            Dim ds As DataSet = New DataSet()
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' BETWEEN includes both ends and compares as text, so a range from A100 to A200 also takes
    ''' A15, which sorts between them.
    ''' </summary>
    Public Function GetYearMonthBySalesNo(ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
        Try
            cmdText = "SELECT * FROM YearMonthBySales"
            cmdText += " WHERE SalesNo Between " & CSQ(iFromSalesNo) & " AND " & CSQ(iToSalesNo)
            Dim ds As DataSet = New DataSet()
            Fill_DataSet(ds, "Target")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Distinct months across all salesmen, sorted as text, in a table named "YearMonth".
    ''' </summary>
    Public Function GetTargetPeriod() As DataSet
        Try
            cmdText = " select  DISTINCT YearMonth FROM Target ORDER BY YearMonth"
            Dim ds As DataSet = New DataSet
            Fill_DataSet(ds, "YearMonth")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read target data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The DataTable is created before the Try, so after an error the caller receives that table
    ''' object rather than Nothing, unlike the other lookups here.
    ''' </summary>
    Public Function GetSalesLookup() As DataTable
        Dim dt As DataTable = New DataTable("Sales")
        Try
            cmdText = " SELECT SalesNo, SalesName FROM Sales ORDER BY SalesNo"
            Fill_DataTable(dt, "Sales")
        Catch ex As Exception
            MessageBox.Show("Could not read sales data!" & ControlChars.CrLf & ex.Message, "GetSalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The subquery finds the item's largest UnitFactor and the outer query returns every unit with
    ''' that factor; with factors 1, 12 and 144 only the 144 unit comes back. Two units tied at the
    ''' maximum both come back, and an item with no units yields an empty table because comparing
    ''' with the NULL maximum matches nothing.
    ''' </summary>
    Public Function GetBiggestUnit(ByVal iItemCode As String) As DataTable
        Try
            ' The inner join to Unit also drops any unit code that has no Unit row, so such a unit
            ' is not returned even if its factor is the largest.
            cmdText = "SELECT ui.UnitCode, ui.UnitFactor, ui.UnitCost, ui.UnitPrice, u.UnitName FROM UnitOfItem ui INNER JOIN Unit u ON (ui.UnitCode = u.UnitCode) WHERE ui.ItemCode = " & CSQ(iItemCode) & " AND ui.UnitFactor = (SELECT Max(UnitFactor)As MaxUnitFactor FROM UnitOfItem WHERE ItemCode = " & CSQ(iItemCode) & ")"
            Dim dt As DataTable = New DataTable("BiggestUnit")
            Call Fill_DataTable(dt, "BiggestUnit")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read UnitOfItem data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the ClassCode of the category, or the empty string it started with after an error.
    ''' </summary>
    Public Function GetClassCodeByCategory(ByVal iCategoryCode As String) As String
        Dim ClassCode As String = ""
        Try
            cmdText = "SELECT ClassCode FROM Category"
            cmdText += " WHERE CategoryCode = " & CSQ(iCategoryCode)
            ClassCode = Execute_Scalar_String()
        Catch ex As Exception
            MessageBox.Show("Could not read category data!" & ControlChars.CrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ClassCode
    End Function

    ''' <summary>
    ''' MAX picks the highest TargetType by text ordering over all of the salesman's months, so a
    ''' salesman with both A and B rows gets B.
    ''' </summary>
    Public Function GetTargetType_Of_Salesman(ByVal _bySalesNo As String) As String
        Dim result As String = ""
        Try
            cmdText = "SELECT MAX(TargetType) FROM target where salesno = " & CSQ(_bySalesNo)
            result = Execute_Scalar_String()
        Catch ex As Exception
            ' The message box has only the exception text and the caption "GetTargetType"; the
            ' method then returns the empty string it started with.
            MessageBox.Show(ex.Message, "GetTargetType")
        End Try
        Return result
    End Function

End Class
