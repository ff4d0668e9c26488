' Wraps the CustomerPurchase table in the same way CustomerPoint does: each method writes its
' statement into the inherited sSqlCmdText through the private SQL property and runs it with
' Execute_NonQuery or Fill_DataTable, showing any exception in a message box instead of throwing.
' Besides the point and free-item fields, each row carries SumQty, SumAmt, three DiscPerLevel
' values and DiscBaht. Only the insert and the period-wide delete pass the executed SQL text to
' Save_Log, and only when recordAffect is above zero.
Option Strict Off
Option Explicit On

Public Class CustomerPurchase
	Inherits Database
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
	
	''' <summary>
	''' One CustomerPurchase row; the first five fields are the columns EditCustomerPurchase matches
	''' on, and the remaining eleven are the values it overwrites.
	''' </summary>
	Public Structure CustPurchaseType
		Public PeriodID As String
		Public CustNo As String
        Public PromType As String
        Public PromNo As String
        Public PromCode As String
        Public SumQty As Integer
        Public SumAmt As Double
        Public Point As Integer
		Public FreeItemCode As String
        Public FreeQty As Integer
        Public FreeUnit As String
        Public FreeUnitFactor As Single
        Public DiscPerLevel1 As Single
        Public DiscPerLevel2 As Single
        Public DiscPerLevel3 As Single
		Public DiscBaht As Double
	End Structure
	
	
	''' <summary>
	''' Writes all sixteen columns in the struct's field order; Double and Single fields such as
	''' SumAmt and DiscPerLevel1 are turned into text with CStr, like the integers.
	''' </summary>
	Function AddCustomerPurchase(ByVal record As CustPurchaseType) As Short
        Try
            'Prepare SQL for add new record
            With record
                SQL = "INSERT INTO CustomerPurchase(PeriodID, CustNo, PromType, PromNo, PromCode, SumQty, SumAmt, Point, FreeItemCode, FreeQty, FreeUnit, FreeUnitFactor, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht) " & _
                      "VALUES(" & CSQ(.PeriodID) & ", " & _
                      CSQ(.CustNo) & ", " & _
                      CSQ(.PromType) & ", " & _
                      CSQ(.PromNo) & ", " & _
                      CSQ(.PromCode) & ", " & _
                      CStr(.SumQty) & ", " & _
                      CStr(.SumAmt) & ", " & _
                      CStr(.Point) & ", " & _
                      CSQ(.FreeItemCode) & ", " & _
                      CStr(.FreeQty) & ", " & _
                      CSQ(.FreeUnit) & ", " & _
                      CStr(.FreeUnitFactor) & ", " & _
                      CStr(.DiscPerLevel1) & ", " & _
                      CStr(.DiscPerLevel2) & ", " & _
                      CStr(.DiscPerLevel3) & ", " & _
                      CStr(.DiscBaht) & ")"
            End With
            recordAffect = Execute_NonQuery(False)

            ' A failed or zero-row insert leaves no log entry; the SQL passed is the exact text
            ' just executed, read back from the shared field before anything overwrites it.
            If recordAffect > 0 Then
                ' Save_Log gets 1 in its fifth numeric argument here, whereas the period-wide
                ' delete passes 1 in the seventh.
                Save_Log(CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            End If

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not add new record to CustomerPurchase!" & vbNewLine & _
            ex.Message & vbNewLine, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' An exception skips the assignment to recordAffect, so the value returned is the one left
        ' by an earlier call.
        AddCustomerPurchase = recordAffect
    End Function
	
	''' <summary>
	''' Overwrites all eleven non-match columns of rows matching the five match columns; unlike the
	''' insert, it writes no log entry.
	''' </summary>
	Function EditCustomerPurchase(ByVal record As CustPurchaseType) As Short
        Try
            'Prepare SQL for edit record
            With record
                SQL = "UPDATE CustomerPurchase " & _
                      "SET SumQty = " & CStr(.SumQty) & ", " & _
                      "SumAmt = " & CStr(.SumAmt) & ", " & _
                      "Point = " & CStr(.Point) & ", " & _
                      "FreeItemCode = " & CSQ(.FreeItemCode) & ", " & _
                      "FreeQty = " & CStr(.FreeQty) & ", " & _
                      "FreeUnit = " & CSQ(.FreeUnit) & ", " & _
                      "FreeUnitFactor = " & CStr(.FreeUnitFactor) & ", " & _
                      "DiscPerLevel1 = " & CStr(.DiscPerLevel1) & ", " & _
                      "DiscPerLevel2 = " & CStr(.DiscPerLevel2) & ", " & _
                      "DiscPerLevel3 = " & CStr(.DiscPerLevel3) & ", " & _
                      "DiscBaht = " & CStr(.DiscBaht) & " " & _
                      "WHERE PeriodID = " & CSQ(.PeriodID) & " " & _
                      "AND CustNo = " & CSQ(.CustNo) & " " & _
                      "AND PromType = " & CSQ(.PromType) & " " & _
                      "AND PromNo = " & CSQ(.PromNo) & " " & _
                      "AND PromCode = " & CSQ(.PromCode)
            End With
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not edit record to CustomerPurchase!" & vbNewLine & _
            ex.Message & vbNewLine, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        EditCustomerPurchase = recordAffect
    End Function
	
    ''' <summary>
    ''' Removes the whole period for every customer and logs the statement when at least one row was
    ''' affected.
    ''' </summary>
    Function DeleteCustomerPurchase(ByVal iPeriodID As String) As Short
        Try
            'Prepare SQL for delete record from table
            SQL = "DELETE CustomerPurchase " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID)
            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Save_Log(CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not delete record out of CustomerPurchase!" & vbNewLine & _
            ex.Message & vbNewLine, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustomerPurchase = recordAffect
    End Function

    ''' <summary>
    ''' Removes one customer's rows in the period; this overload does not call Save_Log.
    ''' </summary>
    Function DeleteCustomerPurchase(ByVal iPeriodID As String, ByVal iCustNo As String) As Short
        Try
            'Prepare SQL for delete record from table
            SQL = "DELETE CustomerPurchase " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not delete record out of CustomerPurchase!" & vbNewLine & _
            ex.Message & vbNewLine, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustomerPurchase = recordAffect
    End Function

    ''' <summary>
    ''' Each read in this class assigns its result inside Try, so on failure the caller gets Nothing
    ''' rather than an empty table.
    ''' </summary>
    Function GetCustomerPurchase() As DataTable
        Try
            'Prepare SQL to get record from table
            SQL = "SELECT PeriodID, CustNo, PromType, PromNo, PromCode, SumQty, SumAmt, Point, FreeItemCode, FreeQty, FreeUnit, FreeUnitFactor, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht " & _
                  "FROM CustomerPurchase " & _
                  "ORDER BY PeriodID, CustNo, PromType, PromNo, PromCode"
            Dim myTable As DataTable = New DataTable
            Fill_DataTable(myTable, "CustomerPurchase")
            GetCustomerPurchase = myTable

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPurchase data!" & vbNewLine & _
            ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCustomerPurchase = Nothing
        End Try
    End Function

    ''' <summary>
    ''' PeriodID is fixed by the filter, so rows are ordered by the other four match columns.
    ''' </summary>
    Function GetCustomerPurchase(ByVal iPeriodID As String) As DataTable
        Try
            'Prepare SQL to get record from table
            SQL = "SELECT PeriodID, CustNo, PromType, PromNo, PromCode, SumQty, SumAmt, Point, FreeItemCode, FreeQty, FreeUnit, FreeUnitFactor, DiscPerLevel1, DiscPerLevel2, DiscPerLevel3, DiscBaht " & _
                  "FROM CustomerPurchase " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "ORDER BY CustNo, PromType, PromNo, PromCode"
            Dim myTable As DataTable = New DataTable
            Fill_DataTable(myTable, "CustomerPurchase")
            GetCustomerPurchase = myTable

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPurchase data!" & vbNewLine & _
            ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCustomerPurchase = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The LEFT OUTER JOIN on PromCode = ItemCode keeps purchases with no matching Item, leaving
    ''' ItemDesc null, and repeats a row for each Item row that matches.
    ''' </summary>
    Function GetCustomerPurchaseByPeriodByCust(ByVal iPeriodID As String, ByVal iCustNo As String) As DataTable
        Try
            'Prepare SQL to get record from table
            SQL = "SELECT p.PromType, p.PromNo, p.PromCode, i.ItemDesc, p.SumQty, p.SumAmt, p.Point, p.FreeItemCode, p.FreeQty, p.FreeUnit, p.FreeUnitFactor, p.DiscPerLevel1, p.DiscPerLevel2, p.DiscPerLevel3, p.DiscBaht " & _
                  "FROM CustomerPurchase p LEFT OUTER JOIN Item i ON p.PromCode = i.ItemCode " & _
                  "WHERE p.PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND p.CustNo = " & CSQ(iCustNo) & " " & _
                  "ORDER BY p.PromNo, p.PromCode"
            Dim myTable As DataTable = New DataTable
            Fill_DataTable(myTable, "CustomerPurchase")
            GetCustomerPurchaseByPeriodByCust = myTable

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPurchase data!" & vbNewLine & _
            ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCustomerPurchaseByPeriodByCust = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Totals SumQty and SumAmt over every row matching all five columns; the three grouped columns
    ''' are all fixed by the filter, so the result has zero or one row, e.g. matching rows with
    ''' SumQty 3 and 4 give SumPurQty 7.
    ''' </summary>
    Function GetAccCustPur(ByVal iPeriodID As String, ByVal iCustNo As String, ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As DataTable
        Try
            'Prepare SQL to get record from table
            SQL = "SELECT PromType, PromNo, PromCode, Sum(SumQty) As SumPurQty, Sum(SumAmt) As SumPurAmt " & _
                  "FROM CustomerPurchase " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND CustNo = " & CSQ(iCustNo) & " " & _
                  "AND PromType = " & CSQ(iPromType) & " " & _
                  "AND PromNo = " & CSQ(iPromNo) & " " & _
                  "AND PromCode = " & CSQ(iPromCode) & " " & _
                  "GROUP BY PromType, PromNo, PRomCode " & _
                  "ORDER BY PromType, PromNo, PromCode"
            Dim myTable As DataTable = New DataTable
            Fill_DataTable(myTable, "CustomerPurchase")
            GetAccCustPur = myTable

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPurchase data!" & vbNewLine & _
            ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetAccCustPur = Nothing
        End Try
    End Function

End Class
