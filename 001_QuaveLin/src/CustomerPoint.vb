' Wraps the CustomerPoint table for the rest of the program: each method builds one SQL statement
' as text, stores it in the inherited sSqlCmdText through the private SQL property, and then runs
' it with the inherited Execute_NonQuery or Fill_DataTable. Writes return the count held in
' recordAffect, and reads return a DataTable, or Nothing in one case. Every exception is shown in
' a message box rather than thrown, so callers learn of errors only through the return value.
' EditCustomerPoint matches rows on PeriodID, CustNo, PromType, PromNo and PromCode, and the
' DeleteCustomerPoint overloads match on growing leading parts of that same list.
Option Strict Off
Option Explicit On

Public Class CustomerPoint
	Inherits Database
    ''' <summary>
    ''' The command text lives in the inherited field rather than being passed as an argument, so
    ''' SQL must be assigned right before each Execute_NonQuery or Fill_DataTable call; any later
    ''' assignment replaces it.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
	
	''' <summary>
	''' Holds one CustomerPoint row; field order matches the column list of the INSERT in
	''' AddCustomerPoint, and the first five fields are the columns EditCustomerPoint matches on.
	''' </summary>
	Public Structure CustPointType
		Public PeriodID As String
		Public CustNo As String
        Public PromType As String
        Public PromNo As String
        Public PromCode As String
        Public Point As Integer
		Public FreeItemCode As String
        Public FreeQty As Integer
        Public FreeUnit As String
        Public FreeUnitFactor As Single
	End Structure
	
	
	
	''' <summary>
	''' String fields go through CSQ and numeric fields through CStr before concatenation, so, for
	''' example, Point = 15 appears as the literal 15 in the VALUES list.
	''' </summary>
	Function AddCustomerPoint(ByVal record As CustPointType) As Short
        Try
            'Prepare SQL for add new record
            With record
                SQL = "INSERT INTO CustomerPoint(PeriodID, CustNo, PromType, PromNo, PromCode, Point, FreeItemCode, FreeQty, FreeUnit, FreeUnitFactor) " & _
                      "VALUES(" & CSQ(.PeriodID) & ", " & _
                      CSQ(.CustNo) & ", " & _
                      CSQ(.PromType) & ", " & _
                      CSQ(.PromNo) & ", " & _
                      CSQ(.PromCode) & ", " & _
                      CStr(.Point) & ", " & _
                      CSQ(.FreeItemCode) & ", " & _
                      CStr(.FreeQty) & ", " & _
                      CSQ(.FreeUnit) & ", " & _
                      CStr(.FreeUnitFactor) & ")"
            End With
            ' If Execute_NonQuery throws, this assignment is skipped and the function returns
            ' whatever recordAffect held from an earlier call.
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not add new record to CustomerPoint!" & vbNewLine & _
            ex.Message & vbNewLine, "AddCustomerPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        AddCustomerPoint = recordAffect
    End Function
	
	''' <summary>
	''' Overwrites only Point and the four free-item fields of rows whose five match columns equal
	''' record's; the match columns themselves never change, and when no row matches no row is
	''' added.
	''' </summary>
	Function EditCustomerPoint(ByVal record As CustPointType) As Short
        Try
            'Prepare SQL for edit record
            With record
                SQL = "UPDATE CustomerPoint " & _
                      "SET Point = " & CStr(.Point) & ", " & _
                      "FreeItemCode = " & CSQ(.FreeItemCode) & ", " & _
                      "FreeQty = " & CStr(.FreeQty) & ", " & _
                      "FreeUnit = " & CSQ(.FreeUnit) & ", " & _
                      "FreeUnitFactor = " & CStr(.FreeUnitFactor) & " " & _
                      "WHERE PeriodID = " & CSQ(.PeriodID) & " " & _
                      "AND CustNo = " & CSQ(.CustNo) & " " & _
                      "AND PromType = " & CSQ(.PromType) & " " & _
                      "AND PromNo = " & CSQ(.PromNo) & " " & _
                      "AND PromCode = " & CSQ(.PromCode)
            End With
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not edit record to CustomerPoint!" & vbNewLine & _
            ex.Message & vbNewLine, "EditCustomerPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        EditCustomerPoint = recordAffect
    End Function
	
	''' <summary>
	''' Removes every row of the period, across all customers and promotions.
	''' </summary>
	Function DeleteCustomerPoint(ByVal iPeriodID As String) As Short
        Try
            'Prepare SQL for delete record from table
            SQL = "DELETE CustomerPoint " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not delete record out of CustomerPoint!" & vbNewLine & _
            ex.Message & vbNewLine, "DeleteCustomerPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustomerPoint = recordAffect
    End Function

    ''' <summary>
    ''' Narrows the delete to one customer within the period; each overload below adds one more
    ''' match column in the order PromType, PromNo, PromCode.
    ''' </summary>
    Function DeleteCustomerPoint(ByVal iPeriodID As String, ByVal iCustNo As String) As Short
        Try
            'Prepare SQL for delete record from table
            SQL = "DELETE CustomerPoint " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not delete record out of CustomerPoint!" & vbNewLine & _
            ex.Message & vbNewLine, "DeleteCustomerPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustomerPoint = recordAffect
    End Function

    Function DeleteCustomerPoint(ByVal iPeriodID As String, ByVal iCustNo As String, ByVal iPromType As String) As Short
        Try
            'Prepare SQL for delete record from table
            SQL = "DELETE CustomerPoint " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND CustNo = " & CSQ(iCustNo) & " " & _
                  "AND PromType = " & CSQ(iPromType)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not delete record out of CustomerPoint!" & vbNewLine & _
            ex.Message & vbNewLine, "DeleteCustomerPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustomerPoint = recordAffect
    End Function

    Function DeleteCustomerPoint(ByVal iPeriodID As String, ByVal iCustNo As String, ByVal iPromType As String, ByVal iPromNo As String) As Short
        Try
            'Prepare SQL for delete record from table
            SQL = "DELETE CustomerPoint " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND CustNo = " & CSQ(iCustNo) & " " & _
                  "AND PromType = " & CSQ(iPromType) & " " & _
                  "AND PromNo = " & CSQ(iPromNo)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not delete record out of CustomerPoint!" & vbNewLine & _
            ex.Message & vbNewLine, "DeleteCustomerPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustomerPoint = recordAffect
    End Function

    ''' <summary>
    ''' Uses the same five columns as the WHERE clause in EditCustomerPoint, so it removes exactly
    ''' the rows an edit with these values would change.
    ''' </summary>
    Function DeleteCustomerPoint(ByVal iPeriodID As String, ByVal iCustNo As String, ByVal iPromType As String, ByVal iPromNo As String, ByVal iPromCode As String) As Short
        Try
            'Prepare SQL for delete record from table
            SQL = "DELETE CustomerPoint " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND CustNo = " & CSQ(iCustNo) & " " & _
                  "AND PromType = " & CSQ(iPromType) & " " & _
                  "AND PromNo = " & CSQ(iPromNo) & " " & _
                  "AND PromCode = " & CSQ(iPromCode)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not delete record out of CustomerPoint!" & vbNewLine & _
            ex.Message & vbNewLine, "DeleteCustomerPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        DeleteCustomerPoint = recordAffect
    End Function

    ''' <summary>
    ''' Returns every row, sorted by the five match columns and then Point.
    ''' </summary>
    Function GetCustomerPoint() As DataTable
        'Prepare SQL to get record from table
        Dim myTable As DataTable = New DataTable
        Try
            SQL = "SELECT PeriodID, CustNo, PromType, PromNo, PromCode, Point, FreeItemCode, FreeQty, FreeUnit, FreeUnitFactor " & _
                  "FROM CustomerPoint " & _
                  "ORDER BY PeriodID, CustNo, PromType, PromNo, PromCode, Point"
            Fill_DataTable(myTable, "CustomerPoint")

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPoint data!" & vbNewLine & _
            ex.Message, "GetCustomerPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Only this overload returns Nothing on failure; the filtered overload and the
            ' summaries below return the table they created, so a Nothing check is needed only
            ' here.
            Return Nothing
        End Try

        GetCustomerPoint = myTable
    End Function

    Function GetCustomerPoint(ByVal iPeriodID As String, ByVal iCustNo As String) As DataTable
        'Prepare SQL to get record from table
        Dim myTable As DataTable = New DataTable
        Try
            ' PromCode appears in ORDER BY but not in the selected columns, so the returned table
            ' has no PromCode column even though rows are sorted by it.
            SQL = "SELECT PeriodID, CustNo, PromType, PromNo, Point, FreeItemCode, FreeQty, FreeUnit, FreeUnitFactor " & _
                  "FROM CustomerPoint " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND CustNo = " & CSQ(iCustNo) & " " & _
                  "ORDER BY PromType, PromNo, PromCode"
            Fill_DataTable(myTable, "CustomerPoint")

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPoint data!" & vbNewLine & _
            ex.Message, "GetCustomerPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetCustomerPoint = myTable
    End Function

    ''' <summary>
    ''' Totals Point across all periods for one customer; filtering to that customer and grouping by
    ''' CustNo gives at most one row, e.g. rows with Point 10, 5 and 20 give SumPoint 35. A customer
    ''' with no rows yields an empty table rather than a row holding 0 or null, because GROUP BY
    ''' forms no group.
    ''' </summary>
    Function GetSummaryPoint(ByVal iCustNo As String) As DataTable
        'Prepare SQL to get record from table
        Dim myTable As DataTable = New DataTable
        Try
            SQL = "SELECT Sum(Point) As SumPoint " & _
                  "FROM CustomerPoint " & _
                  "WHERE CustNo = " & CSQ(iCustNo) & " " & _
                  "GROUP BY CustNo"
            Fill_DataTable(myTable, "CustomerPoint")

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPoint data!" & vbNewLine & _
            ex.Message, "GetSummaryPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetSummaryPoint = myTable
    End Function

    ''' <summary>
    ''' Same total limited to one period; both grouped columns are fixed by the filter, so again
    ''' zero or one row.
    ''' </summary>
    Function GetSummaryPoint(ByVal iPeriodID As String, ByVal iCustNo As String) As DataTable
        'Prepare SQL to get record from table
        Dim myTable As DataTable = New DataTable
        Try
            SQL = "SELECT Sum(Point) As SumPoint " & _
                  "FROM CustomerPoint " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND CustNo = " & CSQ(iCustNo) & " " & _
                  "GROUP BY PeriodID, CustNo"
            Fill_DataTable(myTable, "CustomerPoint")

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPoint data!" & vbNewLine & _
            ex.Message, "GetSummaryPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetSummaryPoint = myTable
    End Function

    ''' <summary>
    ''' Adds a PromCode filter but keeps the PeriodID, CustNo grouping, so all rows for that code
    ''' collapse into one SumPoint whatever their PromType or PromNo.
    ''' </summary>
    Function GetSummaryPoint(ByVal iPeriodID As String, ByVal iCustNo As String, ByVal iPromCode As String) As DataTable
        'Prepare SQL to get record from table
        Dim myTable As DataTable = New DataTable
        Try
            SQL = "SELECT Sum(Point) As SumPoint " & _
                  "FROM CustomerPoint " & _
                  "WHERE PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND CustNo = " & CSQ(iCustNo) & " " & _
                  "AND PromCode = " & CSQ(iPromCode) & " " & _
                  "GROUP BY PeriodID, CustNo"
            Fill_DataTable(myTable, "CustomerPoint")

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPoint data!" & vbNewLine & _
            ex.Message, "GetSummaryPoint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetSummaryPoint = myTable
    End Function

    ''' <summary>
    ''' The LEFT OUTER JOIN on PromCode = ItemCode keeps point rows with no matching Item, leaving
    ''' ItemDesc null, and repeats a point row once for each Item row that matches.
    ''' </summary>
    Function GetCustomerPointByPeriodByCust(ByVal iPeriodID As String, ByVal iCustNo As String) As DataTable
        'Prepare SQL to get record from table
        Dim myTable As DataTable = New DataTable
        Try
            SQL = "SELECT p.PromType, p.PromNo, p.PromCode, i.ItemDesc, p.Point, p.FreeItemCode, p.FreeQty, p.FreeUnit " & _
                  "FROM CustomerPoint p LEFT OUTER JOIN Item i ON p.PromCode = i.ItemCode " & _
                  "WHERE p.PeriodID = " & CSQ(iPeriodID) & " " & _
                  "AND p.CustNo = " & CSQ(iCustNo) & " " & _
                  "ORDER BY p.PromNo, p.PromCode"
            Fill_DataTable(myTable, "CustomerPoint")

        Catch ex As Exception
            'Error Handling
            MessageBox.Show("Could not read CustomerPoint data!" & vbNewLine & _
            ex.Message, "GetCustomerPointByPeriodByCust", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        GetCustomerPointByPeriodByCust = myTable
    End Function

End Class
