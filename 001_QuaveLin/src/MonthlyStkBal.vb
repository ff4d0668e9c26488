''' <summary>
''' Stores and reads stock balances for each van, item and period in the MonthlyStkBal table. Each
''' method builds one SQL statement into the inherited command text through mySQL and then calls a
''' base-class helper that takes no SQL argument, so the text must be set before that call. Writes
''' take a MonthlyStkType whose VanNo, ItemCode and Period pick the row. Reads return a filled
''' DataSet or DataTable, or Nothing once an error has been shown in a message box.
''' </summary>
Public Class MonthlyStkBal : Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText field, so the last statement built by any method stays there
    ''' until the next one replaces it.
    ''' </summary>
    Private Property mySQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    ''' <summary>
    ''' One row of MonthlyStkBal: the text key fields, pack size and cost, then quantity and value
    ''' pairs for brought-forward, received, issued and balance stock.
    ''' </summary>
    Structure MonthlyStkType
        Public VanNo As String
        Public ItemCode As String
        Public Period As String
        Public PackSize As Short
        Public Cost As Double
        Public BFQty As Integer
        Public BFVal As Double
        Public ReceivedQty As Integer
        Public ReceivedVal As Double
        Public IssuedQty As Integer
        Public IssuedVal As Double
        Public BalanceQty As Integer
        Public BalanceVal As Double
    End Structure

    ''' <summary>
    ''' Appends text fields through CSQ and numbers directly, in the same column order as the INSERT
    ''' list, and returns the recordAffect value set from Execute_NonQuery.
    ''' </summary>
    Public Function AddMonthlyStk(ByVal record As MonthlyStkType) As Short
        Try
            mySQL = "INSERT INTO MonthlyStkBal(VanNo, ItemCode, Period, PackSize, Cost, BFQty, BFVal, ReceivedQty, ReceivedVal, IssuedQty, IssuedVal, BalanceQty, BalanceVal)"
            mySQL += " VALUES("
            mySQL += CSQ(record.VanNo)
            mySQL += ", " & CSQ(record.ItemCode)
            mySQL += ", " & CSQ(record.Period)
            mySQL += ", " & record.PackSize
            ' Doubles are formatted with the invariant culture so the decimal mark is always a
            ' dot: 12.5 is written as 12.5, never as 12,5, which the comma-separated VALUES list
            ' would read as two values.
            mySQL += ", " & record.Cost.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += ", " & record.BFQty
            mySQL += ", " & record.BFVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += ", " & record.ReceivedQty
            mySQL += ", " & record.ReceivedVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += ", " & record.IssuedQty
            mySQL += ", " & record.IssuedVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += ", " & record.BalanceQty
            mySQL += ", " & record.BalanceVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += ")"

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to MonthlyStkBal!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Overwrites every numeric column of the row matched on VanNo, ItemCode and Period. Those
    ''' three key fields are never changed here, so moving a balance to another key needs
    ''' DeleteMonthlyStk followed by AddMonthlyStk.
    ''' </summary>
    Function EditMonthlyStk(ByVal record As MonthlyStkType) As Short

        Try
            mySQL = "UPDATE MonthlyStkBal SET "
            mySQL += " PackSize = " & record.PackSize
            mySQL += ", Cost = " & record.Cost.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += ", BFQty = " & record.BFQty
            mySQL += ", BFVal = " & record.BFVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += ", ReceivedQty = " & record.ReceivedQty
            mySQL += ", ReceivedVal = " & record.ReceivedVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += ", IssuedQty = " & record.IssuedQty
            mySQL += ", IssuedVal = " & record.IssuedVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += ", BalanceQty = " & record.BalanceQty
            mySQL += ", BalanceVal = " & record.BalanceVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
            mySQL += " WHERE VanNo = " & CSQ(record.VanNo)
            mySQL += " AND ItemCode = " & CSQ(record.ItemCode)
            mySQL += " AND Period = " & CSQ(record.Period)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to MonthlyStkBal!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes only rows matching all three of van, item and period.
    ''' </summary>
    Function DeleteMonthlyStk(iVanNo As String, iItemCode As String, iPeriod As String) As Short
        Try
            mySQL = "DELETE FROM MonthlyStkBal"
            mySQL += " WHERE VanNo = " & CSQ(iVanNo)
            mySQL += " AND ItemCode = " & CSQ(iItemCode)
            mySQL += " AND Period = " & CSQ(iPeriod)

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not edit record to MonthlyStkBal!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' The four overloads read the same thirteen columns, each adding one more equality filter:
    ''' none, then van, then van and period, then van, item and period. Each orders by whichever key
    ''' columns are left unfiltered.
    ''' </summary>
    Function GetMonthlyStk() As DataSet
        Try
            mySQL = "SELECT VanNo, ItemCode, Period, PackSize, Cost, BFQty, BFVal, ReceivedQty, ReceivedVal, IssuedQty, IssuedVal, BalanceQty, BalanceVal"
            mySQL += " FROM MonthlyStkBal"
            mySQL += " ORDER By VanNo, Period, ItemCode"

            Dim ds As DataSet = New DataSet
            Fill_DataSet(ds, "MonthlyStkBal")
            GetMonthlyStk = ds
        Catch ex As Exception
            MessageBox.Show("Could not read MonthlyStkBal data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Nothing signals failure, so callers must test the result before using its tables.
            GetMonthlyStk = Nothing
        End Try
    End Function

    Function GetMonthlyStk(ByVal iVanNo As String) As DataSet
        Try
            mySQL = "SELECT VanNo, ItemCode, Period, PackSize, Cost, BFQty, BFVal, ReceivedQty, ReceivedVal, IssuedQty, IssuedVal, BalanceQty, BalanceVal"
            mySQL += " FROM MonthlyStkBal"
            mySQL += " WHERE VanNo = " & CSQ(iVanNo)
            mySQL += " ORDER By Period, ItemCode"

            Dim ds As DataSet = New DataSet
            Fill_DataSet(ds, "MonthlyStkBal")
            GetMonthlyStk = ds
        Catch ex As Exception
            MessageBox.Show("Could not read MonthlyStkBal data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Same Nothing-on-failure contract as the other overloads.
            GetMonthlyStk = Nothing
        End Try
    End Function

    Function GetMonthlyStk(ByVal iVanNo As String, iPeriod As String) As DataSet
        Try
            mySQL = "SELECT VanNo, ItemCode, Period, PackSize, Cost, BFQty, BFVal, ReceivedQty, ReceivedVal, IssuedQty, IssuedVal, BalanceQty, BalanceVal"
            mySQL += " FROM MonthlyStkBal"
            mySQL += " WHERE VanNo = " & CSQ(iVanNo)
            mySQL += " AND Period = " & CSQ(iPeriod)
            mySQL += " ORDER By ItemCode"

            Dim ds As DataSet = New DataSet
            Fill_DataSet(ds, "MonthlyStkBal")
            GetMonthlyStk = ds
        Catch ex As Exception
            MessageBox.Show("Could not read MonthlyStkBal data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetMonthlyStk = Nothing
        End Try
    End Function

    Function GetMonthlyStk(ByVal iVanNo As String, iItemCode As String, ByVal iPeriod As String) As DataSet
        Try
            mySQL = "SELECT VanNo, ItemCode, Period, PackSize, Cost, BFQty, BFVal, ReceivedQty, ReceivedVal, IssuedQty, IssuedVal, BalanceQty, BalanceVal"
            mySQL += " FROM MonthlyStkBal"
            mySQL += " WHERE VanNo = " & CSQ(iVanNo)
            mySQL += " AND ItemCode = " & CSQ(iItemCode)
            mySQL += " AND Period = " & CSQ(iPeriod)

            Dim ds As DataSet = New DataSet
            Fill_DataSet(ds, "MonthlyStkBal")
            GetMonthlyStk = ds
        Catch ex As Exception
            MessageBox.Show("Could not read MonthlyStkBal data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetMonthlyStk = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns rows whose Period is below iPeriod under the database's comparison, sorted by van
    ''' and item with periods descending, so the first row of each van and item run holds its latest
    ''' earlier balance. For example, stored periods 01, 02 and 03 with iPeriod 03 come back as 02
    ''' then 01 for each van and item.
    ''' </summary>
    Function GetMonthlyStkByPeriod(ByVal iPeriod As String) As DataTable
        Try
            mySQL = "SELECT * "
            mySQL += "FROM MonthlyStkBal "
            ' The test is strict, so a row for iPeriod itself is excluded.
            mySQL += "WHERE MonthlyStkBal.Period < " & CSQ(iPeriod)
            mySQL += " ORDER BY MonthlyStkBal.VanNo, MonthlyStkBal.ItemCode, MonthlyStkBal.Period DESC"

            Dim dt As DataTable = New DataTable("MonthlyStkBal")
            Fill_DataTable(dt, "MonthlyStkBal")
            GetMonthlyStkByPeriod = dt
        Catch ex As Exception
            MessageBox.Show("Could not read MonthlyStkBal data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetMonthlyStkByPeriod = Nothing
        End Try
    End Function
End Class
