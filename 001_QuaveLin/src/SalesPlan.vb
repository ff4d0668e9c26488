''' <summary>
''' Builds SQL text for sales-plan, visit-transaction and working-time records, runs it through the
''' inherited Database routines, and returns affected-row counts, DataSets or a Boolean. Each data
''' method first assembles its statement in the shared cmdtext property and then calls
''' Execute_NonQuery or Fill_DataSet, which take no SQL argument. The text must therefore be
''' complete before that call, and each new statement replaces the last one. Exceptions are caught
''' inside each method and shown in a message box instead of being rethrown, so callers get an empty
''' DataSet, False, or the current recordAffect value. The date-range reports choose their filters
''' from a flag and from DB_DRIVER, and the two Friend helpers append per-user branch and
''' salesperson limits to a statement.
''' </summary>
Public Class SalesPlan
    Inherits Database
    ''' <summary>
    ''' Private wrapper over the inherited sSqlCmdText field. Each method leaves its finished
    ''' statement here before calling the base-class execute or fill routine, so two statements must
    ''' never be built at the same time.
    ''' </summary>
    Private Property cmdtext() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one row of SalesPlan or SalesPlan_Tran, in the column order that both insert methods
    ''' use. The two dates are held as strings and written quoted through CSQ. Visit and the ten
    ''' VisitReason values are Int16 and are written unquoted.
    ''' </summary>
    Public Structure SalesPlanType
        Public SalesNo As String
        Public PlanDate As String
        Public CustNo As String
        Public Visit As Int16
        Public VisitDate As String
        Public VisitReason1 As Int16
        Public VisitReason2 As Int16
        Public VisitReason3 As Int16
        Public VisitReason4 As Int16
        Public VisitReason5 As Int16
        Public VisitReason6 As Int16
        Public VisitReason7 As Int16
        Public VisitReason8 As Int16
        Public VisitReason9 As Int16
        Public VisitReason10 As Int16
        ''' <summary>
        ''' Matched against Reason.ReasonCode by the read queries; a code with no Reason row drops
        ''' the record from the inner-join reads below.
        ''' </summary>
        Public ReasonCode As String
    End Structure

    ''' <summary>
    ''' Inserts one SalesPlan row whose sixteen VALUES match the column list by position. CInt turns
    ''' each Int16 into a plain number, so Visit = 1 adds ", 1" to the text. The method returns the
    ''' row count from Execute_NonQuery, which is normally 1 for a single insert.
    ''' </summary>
    Public Function AddSalesPlan(ByVal record As SalesPlanType) As Int16
        Try
            cmdtext = "INSERT INTO SalesPlan(SalesNo, PlanDate, CustNo, Visit, VisitDate, VisitReason1, VisitReason2, VisitReason3, VisitReason4, VisitReason5, VisitReason6, VisitReason7, VisitReason8, VisitReason9, VisitReason10, ReasonCode)"
            cmdtext += " VALUES("
            cmdtext += CSQ(record.SalesNo)
            cmdtext += ", " & CSQ(record.PlanDate)
            cmdtext += ", " & CSQ(record.CustNo)
            cmdtext += ", " & CInt(record.Visit)
            cmdtext += ", " & CSQ(record.VisitDate)
            cmdtext += ", " & CInt(record.VisitReason1)
            cmdtext += ", " & CInt(record.VisitReason2)
            cmdtext += ", " & CInt(record.VisitReason3)
            cmdtext += ", " & CInt(record.VisitReason4)
            cmdtext += ", " & CInt(record.VisitReason5)
            cmdtext += ", " & CInt(record.VisitReason6)
            cmdtext += ", " & CInt(record.VisitReason7)
            cmdtext += ", " & CInt(record.VisitReason8)
            cmdtext += ", " & CInt(record.VisitReason9)
            cmdtext += ", " & CInt(record.VisitReason10)
            cmdtext += ", " & CSQ(record.ReasonCode)
            cmdtext += ")"

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to sales plan!" & vbCrLf & ex.Message, "AddSalesPlan", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' When an exception was caught, recordAffect was not reassigned in this call, so the value
        ' returned is whatever the field already held.
        Return recordAffect
    End Function

    ''' <summary>
    ''' Deletes every SalesPlan row for the salesperson whatever its date, and returns how many rows
    ''' went; 0 means nothing matched.
    ''' </summary>
    Public Function DeleteSalesPlanBySalesNo(ByVal iSalesNo As String) As Int16
        Try
            cmdtext = "DELETE FROM SalesPlan"
            cmdtext += " WHERE SalesNo = " & CSQ(iSalesNo)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from sales plan!" & vbCrLf & ex.Message, "DeleteSalesPlanBySalesNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Narrower delete that keeps the salesperson's other dates: a row is removed only when both
    ''' SalesNo and PlanDate match, with PlanDate passed as quoted text.
    ''' </summary>
    Public Function DeleteSalesPlanBySalesNoByPlanDate(ByVal iSalesNo As String, ByVal iPlanDate As String) As Int16
        Try
            cmdtext = "DELETE FROM SalesPlan"
            cmdtext += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdtext += " AND PlanDate = " & CSQ(iPlanDate)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record from sales plan!" & vbCrLf & ex.Message, "DeleteSalesPlanBySalesNoByPlanDate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Lists one salesperson's plan with customer names attached. The inner join leaves out plan
    ''' rows whose CustNo has no Customer row. Rows land in a table named SalesPlan, sorted by date
    ''' and then by customer.
    ''' </summary>
    Public Function GetSalesPlanBySales(ByVal iSalesNo As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdtext = "SELECT p.SalesNo, p.PlanDate, p.CustNo, c.CustName, p.Visit"
            cmdtext += " FROM SalesPlan p"
            cmdtext += " INNER JOIN Customer c ON p.CustNo = c.CustNo"
            cmdtext += " WHERE p.SalesNo = " & CSQ(iSalesNo)
            cmdtext += " ORDER BY p.PlanDate, p.CustNo"
            Fill_DataSet(ds, "SalesPlan")
        Catch ex As Exception
            MessageBox.Show("Could not read sales plan data!" & vbCrLf & ex.Message, "GetSalesPlanBySales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Returns each plan date in SalesPlan_Tran once for a range of salespeople. BETWEEN is
    ''' inclusive at both ends and compares SalesNo as text, so 'S01' to 'S03' also takes in 'S02A'.
    ''' GROUP BY folds repeated dates into a single row.
    ''' </summary>
    Public Function GetPlanDateBySalesRange(ByVal iFromSalesNo As String, ByVal iToSalesNo As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdtext = "SELECT PlanDate"
            cmdtext += " FROM SalesPlan_Tran"
            cmdtext += " WHERE SalesNo Between " & CSQ(iFromSalesNo) & " AND " & CSQ(iToSalesNo)
            cmdtext += " GROUP BY PlanDate"
            cmdtext += " ORDER BY PlanDate"
            Fill_DataSet(ds, "PlanDate")
        Catch ex As Exception
            MessageBox.Show("Could not read sales plan data!" & vbCrLf & ex.Message, "GetPlanDateBySalesRange", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' The same sixteen-column insert as AddSalesPlan, but into SalesPlan_Tran. Both statements
    ''' share their column order with SalesPlanType, so adding a field means editing all three.
    ''' </summary>
    Public Function AddSalesPlan_Tran(ByVal record As SalesPlanType) As Int16
        Try
            cmdtext = "INSERT INTO SalesPlan_Tran(SalesNo, PlanDate, CustNo, Visit, VisitDate, VisitReason1, VisitReason2, VisitReason3, VisitReason4, VisitReason5, VisitReason6, VisitReason7, VisitReason8, VisitReason9, VisitReason10, ReasonCode)"
            cmdtext += " VALUES("
            cmdtext += CSQ(record.SalesNo)
            cmdtext += ", " & CSQ(record.PlanDate)
            cmdtext += ", " & CSQ(record.CustNo)
            cmdtext += ", " & CInt(record.Visit)
            cmdtext += ", " & CSQ(record.VisitDate)
            cmdtext += ", " & CInt(record.VisitReason1)
            cmdtext += ", " & CInt(record.VisitReason2)
            cmdtext += ", " & CInt(record.VisitReason3)
            cmdtext += ", " & CInt(record.VisitReason4)
            cmdtext += ", " & CInt(record.VisitReason5)
            cmdtext += ", " & CInt(record.VisitReason6)
            cmdtext += ", " & CInt(record.VisitReason7)
            cmdtext += ", " & CInt(record.VisitReason8)
            cmdtext += ", " & CInt(record.VisitReason9)
            cmdtext += ", " & CInt(record.VisitReason10)
            cmdtext += ", " & CSQ(record.ReasonCode)
            cmdtext += ")"

            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not add new record to sales plan!" & vbCrLf & ex.Message, "AddSalesPlan_Tran", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Reads one salesperson's visit transactions with the customer name and reason text. Both
    ''' joins are inner, so a row with no matching Customer or Reason row is left out entirely.
    ''' </summary>
    Public Function GetSalesPlan_TranBySalesNo(ByVal iSalesNo As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdtext = "SELECT s.SalesNo, s.PlanDate, s.CustNo, c.CustName, s.Visit, s.VisitDate"
            cmdtext += ", s.VisitReason1, s.VisitReason2, s.VisitReason3, s.VisitReason4, s.VisitReason5, s.VisitReason6, s.VisitReason7, s.VisitReason8, s.VisitReason9, s.VisitReason10"
            cmdtext += ", s.ReasonCode, r.ReasonDesc"
            cmdtext += " FROM SalesPlan_Tran s"
            cmdtext += " INNER JOIN Customer c ON s.CustNo = c.CustNo"
            cmdtext += " INNER JOIN Reason r ON s.ReasonCode = r.ReasonCode"
            cmdtext += " WHERE s.SalesNo = " & CSQ(iSalesNo)
            cmdtext += " ORDER BY s.PlanDate, s.CustNo"
            Fill_DataSet(ds, "CustVisited")
        Catch ex As Exception
            MessageBox.Show("Could not read sales plan transaction!" & vbCrLf & ex.Message, "GetSalesPlan_TranBySalesNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Same query narrowed to a single customer; sorting is by PlanDate alone because CustNo is
    ''' fixed.
    ''' </summary>
    Public Function GetSalesPlan_TranBySalesNoByCustNo(ByVal iSalesNo As String, ByVal iCustNo As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdtext = "SELECT s.SalesNo, s.PlanDate, s.CustNo, c.CustName, s.Visit, s.VisitDate"
            cmdtext += ", s.VisitReason1, s.VisitReason2, s.VisitReason3, s.VisitReason4, s.VisitReason5, s.VisitReason6, s.VisitReason7, s.VisitReason8, s.VisitReason9, s.VisitReason10"
            cmdtext += ", s.ReasonCode, r.ReasonDesc"
            cmdtext += " FROM SalesPlan_Tran s"
            cmdtext += " INNER JOIN Customer c ON s.CustNo = c.CustNo"
            cmdtext += " INNER JOIN Reason r ON s.ReasonCode = r.ReasonCode"
            cmdtext += " WHERE s.SalesNo = " & CSQ(iSalesNo)
            cmdtext += " AND s.CustNo = " & CSQ(iCustNo)
            cmdtext += " ORDER BY s.PlanDate"
            Fill_DataSet(ds, "CustVisited")
        Catch ex As Exception
            MessageBox.Show("Could not read sales plan transaction!" & vbCrLf & ex.Message, "GetSalesPlan_TranBySalesNoByCustNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Tells whether a SalesPlan_Tran row exists for this salesperson, date and customer. The
    ''' result is True only when the fill returns at least one row, and any exception leaves it
    ''' False.
    ''' </summary>
    Public Function GetExistSalesPlan_Tran(ByVal iSalesNo As String, ByVal iPlanDate As String, ByVal iCustNo As String) As Boolean
        Dim blnFlag As Boolean = False
        Dim ds As New DataSet
        Try
            cmdtext = "SELECT SalesNo, PlanDate, CustNo"
            cmdtext += " FROM SalesPlan_Tran"
            cmdtext += " WHERE SalesNo = " & CSQ(iSalesNo)
            cmdtext += " AND PlanDate = " & CSQ(iPlanDate)
            cmdtext += " AND CustNo = " & CSQ(iCustNo)
            Fill_DataSet(ds, "CustVisited")

            ' Tables(0) is the CustVisited table just filled into this new DataSet; if the fill
            ' failed before creating it, the access throws and the catch keeps the flag False.
            If ds.Tables(0).Rows.Count > 0 Then
                blnFlag = True
            End If
        Catch ex As Exception
            MessageBox.Show("Could not read sales plan transaction!" & vbCrLf & ex.Message, "GetExistSalesPlan_Tran", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnFlag
    End Function

    ''' <summary>
    ''' Builds a visit report for one salesperson from two selects joined by UNION. The first starts
    ''' from TripSchedule, expands each scheduled GroupCode to all customers in that group and
    ''' left-joins SalesPlan, so scheduled customers with no visit still appear with null S columns.
    ''' The second takes the actual SalesPlan rows, including visits that were never scheduled.
    ''' UNION removes rows that come out identical in both halves.
    ''' </summary>
    Public Function GetSalesPlan_TranBySalesNoByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As New DataSet
        Try

            ' T.VisitDate is aliased PlanDate so it lines up with S.PlanDate in the second select.
            ' UNION matches columns by position, so both select lists must keep the same count and
            ' order.
            cmdtext = " SELECT T.SalesNo,T.VisitDate AS PlanDate,C.CustNo,C.CustName,S.Visit,S.VisitDate, " &
                    "S.VisitReason1,S.VisitReason2,S.VisitReason3,S.VisitReason4,S.VisitReason5, " &
                    "S.VisitReason6,S.VisitReason7,S.VisitReason8,S.VisitReason9,S.VisitReason10, " &
                    "S.ReasonCode,S.ReasonDesc, S.last_modified, S.Latitude,S.Longitude, S.CustOneTime_DocNo  " &
                    "FROM TripSchedule T INNER JOIN Customer C ON T.GroupCode = C.GroupCode " &
                    "LEFT OUTER JOIN SalesPlan S ON T.SalesNo = S.SalesNo AND T.VisitDate = S.PlanDate AND C.CustNo = S.CustNo " &
                    "LEFT OUTER JOIN Reason R ON S.ReasonCode = R.ReasonCode AND R.ReasonType = 'V' " &
                    "WHERE T.SalesNo = " & CSQ(iSalesNo)

            ' True filters on the visit date. False filters on the day the SalesPlan row was last
            ' modified; in that mode an unvisited schedule row has a null last_modified, fails
            ' BETWEEN, and drops out.
            If xByDocument = True Then
                cmdtext += " AND T.VisitDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                ' last_modified is first cut to year/month/day text with slashes, using
                ' date_format for the MySQL ODBC driver and CONVERT style 111 otherwise. In that
                ' layout text order equals date order, so iFromDate and iToDate must use the same
                ' layout for BETWEEN to compare correctly.
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdtext += " AND date_format(S.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        cmdtext += " AND CONVERT(VARCHAR(10), S.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If

            ' The second half repeats the same filter mode so that both halves cover the same
            ' period.
            cmdtext += " UNION"

            ' For a customer flagged OneTime the name comes from custonetime through
            ' CustOneTime_DocNo; for any other customer Customer.CustName is used.
            cmdtext += " SELECT S.SalesNo,S.PlanDate,S.CustNo ,if(C.OneTime=true,(select custname from custonetime c1 where c1.DocNo = S.CustOneTime_DocNo),C.CustName) as CustName ,S.Visit,S.VisitDate, " &
                    "S.VisitReason1,S.VisitReason2,S.VisitReason3,S.VisitReason4,S.VisitReason5, " &
                    "S.VisitReason6,S.VisitReason7,S.VisitReason8,S.VisitReason9,S.VisitReason10, " &
                    "S.ReasonCode,S.ReasonDesc, S.last_modified, S.Latitude,S.Longitude,S.CustOneTime_DocNo " &
                    "FROM SalesPlan S INNER JOIN Customer C ON S.CustNo = C.CustNo " &
                    "LEFT OUTER JOIN Reason R ON S.ReasonCode = R.ReasonCode AND R.ReasonType = 'V' " &
                    "WHERE S.SalesNo = " & CSQ(iSalesNo)
            If xByDocument = True Then
                cmdtext += " AND S.VisitDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdtext += " AND date_format(S.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        cmdtext += " AND CONVERT(VARCHAR(10), S.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            ' The sort keys carry no table prefix because ORDER BY here sorts the combined UNION
            ' result, not either select alone.
            cmdtext += " ORDER BY SalesNo,PlanDate,CustNo,VisitDate"
            Fill_DataSet(ds, "CustVisited")
        Catch ex As Exception
            MessageBox.Show("Could not read customer visited data!" & vbCrLf & ex.Message, "GetSalesPlan_TranBySalesNoByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' The same two-part visit report for all salespeople. Because no SalesNo condition comes
    ''' first, the date clause opens with WHERE, and security filters are added to each half.
    ''' </summary>
    Public Function GetSalesPlan_TranByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdtext = " SELECT T.SalesNo,T.VisitDate AS PlanDate,C.CustNo,C.CustName,S.Visit,S.VisitDate, " &
                   "S.VisitReason1,S.VisitReason2,S.VisitReason3,S.VisitReason4,S.VisitReason5, " &
                   "S.VisitReason6,S.VisitReason7,S.VisitReason8,S.VisitReason9,S.VisitReason10, " &
                   "S.ReasonCode,S.ReasonDesc, S.last_modified, S.Latitude,S.Longitude, S.CustOneTime_DocNo  " &
                   "FROM TripSchedule T INNER JOIN Customer C ON T.GroupCode = C.GroupCode " &
                   "LEFT OUTER JOIN SalesPlan S ON T.SalesNo = S.SalesNo AND T.VisitDate = S.PlanDate AND C.CustNo = S.CustNo " &
                   "LEFT OUTER JOIN Reason R ON S.ReasonCode = R.ReasonCode AND R.ReasonType = 'V'"

            If xByDocument = True Then
                cmdtext += " WHERE T.VisitDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdtext += " WHERE date_format(S.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        cmdtext += " WHERE CONVERT(VARCHAR(10), S.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            ' The branch and salesperson filters are appended before UNION so they join the first
            ' select's conditions, with the C. and T. aliases this half uses.
            mdlFunction.Filter_Security_Branch(cmdtext, False, "C.")
            mdlFunction.Filter_Security_Sales(cmdtext, False, "T.")

            cmdtext += " UNION"

            cmdtext += " SELECT S.SalesNo,S.PlanDate,S.CustNo,if(C.OneTime=true,(select custname from custonetime c1 where c1.DocNo = S.CustOneTime_DocNo),C.CustName) as CustName ,S.Visit,S.VisitDate, " &
                    "S.VisitReason1,S.VisitReason2,S.VisitReason3,S.VisitReason4,S.VisitReason5, " &
                    "S.VisitReason6,S.VisitReason7,S.VisitReason8,S.VisitReason9,S.VisitReason10, " &
                    "S.ReasonCode,S.ReasonDesc, S.last_modified, S.Latitude,S.Longitude, S.CustOneTime_DocNo  " &
                    "FROM SalesPlan S INNER JOIN Customer C ON S.CustNo = C.CustNo " &
                    "LEFT OUTER JOIN Reason R ON S.ReasonCode = R.ReasonCode AND R.ReasonType = 'V'"
            If xByDocument = True Then
                cmdtext += " WHERE S.VisitDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdtext += " WHERE date_format(S.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        cmdtext += " WHERE CONVERT(VARCHAR(10), S.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            ' The filters are repeated for the second half with S. in place of T., because this
            ' select has no TripSchedule alias.
            mdlFunction.Filter_Security_Branch(cmdtext, False, "C.")
            mdlFunction.Filter_Security_Sales(cmdtext, False, "S.")
            cmdtext += " ORDER BY SalesNo,PlanDate,CustNo,VisitDate"
            Fill_DataSet(ds, "CustVisited")
        Catch ex As Exception
            MessageBox.Show("Could not read customer visited data!" & vbCrLf & ex.Message, "GetSalesPlan_TranByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Lists working-time entries for all salespeople in the period, with eleven task columns, a
    ''' verify flag and a location. As in the visit reports, the flag chooses between filtering on
    ''' WorkDate and on the last_modified day.
    ''' </summary>
    Public Function GetSales_WorkingTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdtext = " SELECT s.SalesNo, s.WorkDate, s.TimeIn, s.TimeOut, s.CustNo, c.CustName"
            cmdtext += ", s.Task1, s.Task2, s.Task3, s.Task4, s.Task5, s.Task6, s.Task7, s.Task8, s.Task9, s.Task10, s.Task11"
            cmdtext += ", s.IsVerify,s.Longitude,s.Latitude, s.last_modified"
            cmdtext += " FROM WorkingTime s"
            cmdtext += " INNER JOIN Customer c ON s.CustNo = c.CustNo"
            If xByDocument = True Then
                cmdtext += " WHERE s.WorkDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdtext += " WHERE date_format(s.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        cmdtext += " WHERE CONVERT(VARCHAR(10), s.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            mdlFunction.Filter_Security_Branch(cmdtext, False)
            mdlFunction.Filter_Security_Sales(cmdtext, False)
            cmdtext += " ORDER BY s.SalesNo,s.WorkDate, s.CustNo"
            Fill_DataSet(ds, "WorkingTime")
        Catch ex As Exception
            MessageBox.Show("Could not read customer visited data!" & vbCrLf & ex.Message, "GetSales_WorkingTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Single-salesperson form of GetSales_WorkingTime. The SalesNo condition opens the WHERE, so
    ''' the date clause joins with AND, and no branch or salesperson filter is appended here.
    ''' </summary>
    Public Function GetSales_TranBySalesNoByWorkingTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As New DataSet
        Try
            cmdtext = " SELECT s.SalesNo, s.WorkDate, s.TimeIn, s.TimeOut, s.CustNo, c.CustName"
            cmdtext += ", s.Task1, s.Task2, s.Task3, s.Task4, s.Task5, s.Task6, s.Task7, s.Task8, s.Task9, s.Task10, s.Task11"
            cmdtext += ", s.IsVerify, s.last_modified,s.Longitude,s.Latitude"
            cmdtext += " FROM WorkingTime s"
            cmdtext += " INNER JOIN Customer c ON s.CustNo = c.CustNo"
            cmdtext += " WHERE s.SalesNo = " & CSQ(iSalesNo)
            If xByDocument = True Then
                cmdtext += " AND s.WorkDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdtext += " AND date_format(s.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else
                        cmdtext += " AND CONVERT(VARCHAR(10), s.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            cmdtext += " ORDER BY s.SalesNo,s.WorkDate,s.CustNo"
            Fill_DataSet(ds, "WorkingTime")
        Catch ex As Exception
            MessageBox.Show("Could not read customer visited data!" & vbCrLf & ex.Message, "GetSales_TranBySalesNoByWorkingTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Appends a branch limit to icmdtext and returns the text. Because the parameter is ByRef, the
    ''' caller's string changes too. Groups in the listed administrator names get nothing added; the
    ''' group is lowercased and then trimmed, so ' Admin ' becomes 'admin' and skips the filter.
    ''' WHERE_Condition chooses WHERE for a statement with no clause yet and AND for one that
    ''' already has one.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If WHERE_Condition = True Then
                        icmdtext += " WHERE"
                    Else
                        icmdtext += " AND"
                    End If

                    ' A blank UserID or EmpCode adds '1 = 0', which is never true, so the query
                    ' returns no rows instead of unfiltered data.
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        ' BranchCode is unqualified, so the tables in the target statement must
                        ' expose exactly one column of that name.
                        icmdtext += " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        icmdtext += " 1 = 0"
                    End If
            End Select

        Catch ex As Exception
            ' On an exception the message is shown and the text is returned as far as it was
            ' built.
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function

    ''' <summary>
    ''' Same pattern, limiting SalesNo instead. The subquery yields the employee's own code plus the
    ''' codes of employees whose ManagerNo is that code. A manager therefore sees direct reports but
    ''' not the people who report to them.
    ''' </summary>
    Friend Function Filter_Security_Sales1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If WHERE_Condition = True Then
                        icmdtext += " WHERE"
                    Else
                        icmdtext += " AND"
                    End If

                    ' As in the branch filter, a missing UserID or EmpCode ends in '1 = 0' so that
                    ' no rows come back.
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext += " SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        icmdtext += " 1 = 0"
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function

End Class
