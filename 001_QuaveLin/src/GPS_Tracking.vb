''' <summary>
''' Reads visit rows from the GPSTracking table for display, joined to the customer name and, where
''' one exists, the branch name. Every method sets its statement through strSQL, which writes the
''' inherited sSqlCmdText, and then calls Fill_DataTable or Fill_DataSet without passing the SQL.
''' Results are ordered by visited date, visited time and then sales number. A date range applies
''' either to VisitedDate or to the last_modified timestamp.
''' </summary>
Public Class GPS_Tracking
    Inherits Database
    Private Property strSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    ''' <summary>
    ''' xByDocument True filters on VisitedDate, and False filters on last_modified rendered as
    ''' yyyy/mm/dd, so the bounds must use that layout. The returned table is named GPSTracking.
    ''' There is no Try, so errors reach the caller.
    ''' </summary>
    Public Function GetTransaction(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        strSQL = "  select t.*, c.CustName,ca.branchName"
        Select Case DB_DRIVER
            Case "MySQL ODBC"
                strSQL = strSQL & ", date_format(STR_TO_DATE(VisitedDate,'%Y/%m/%d'),'%d/%m/%Y') AS VisitedDateDisplay"
            Case Else
                strSQL = strSQL & ", CONVERT(VARCHAR(10), CAST(VisitedDate AS DATETIME), 103) AS VisitedDateDisplay"
        End Select
        strSQL = strSQL & " from GPSTracking t inner join customer c on t.custno = c.custno left join "
        strSQL = strSQL & " customeraddress ca on (t.branchno = ca.branchno and t.custNo = ca.custno) "
        If xByDocument = True Then
            ' VisitedDate needs no driver-specific quoting, so this condition is the same for both
            ' drivers.
            strSQL = strSQL & " WHERE t.VisitedDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
        Else
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    strSQL = strSQL & " WHERE date_format(t.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Case Else
                    strSQL = strSQL & " WHERE CONVERT(VARCHAR(10), t.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End Select
        End If
        strSQL = strSQL & " order by VisitedDate,VisitedTime,SalesNo"
        Dim iDT As New DataTable("GPSTracking")
        Fill_DataTable(iDT, "GPSTracking")
        Return iDT
    End Function

    ''' <summary>
    ''' Same as the three-argument overload, limited to one sales number, with the range joined to
    ''' that condition with AND.
    ''' </summary>
    Public Function GetTransaction(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        strSQL = "  select t.*, c.CustName,ca.branchName"
        Select Case DB_DRIVER
            Case "MySQL ODBC"
                strSQL = strSQL & ", date_format(STR_TO_DATE(VisitedDate,'%Y/%m/%d'),'%d/%m/%Y') AS VisitedDateDisplay"
            Case Else
                strSQL = strSQL & ", CONVERT(VARCHAR(10), CAST(VisitedDate AS DATETIME), 103) AS VisitedDateDisplay"
        End Select
        strSQL = strSQL & " from GPSTracking t inner join customer c on t.custno = c.custno left join "
        strSQL = strSQL & " customeraddress ca on (t.branchno = ca.branchno and t.custNo = ca.custno) "
        strSQL = strSQL & " WHERE salesno =" & CSQ(iSalesNo)
        If xByDocument = True Then
            strSQL = strSQL & " AND t.VisitedDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
        Else
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    strSQL = strSQL & " AND date_format(t.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Case Else
                    strSQL = strSQL & " AND CONVERT(VARCHAR(10), t.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End Select
        End If
        strSQL = strSQL & " order by VisitedDate,VisitedTime,SalesNo"
        Dim iDT As New DataTable("GPSTracking")
        Fill_DataTable(iDT, "GPSTracking")
        Return iDT
    End Function

    ''' <summary>
    ''' Fills the GPSTracking table of dsData and returns True, or shows the error and returns
    ''' False. Only SQL Server syntax is used here, whatever DB_DRIVER is.
    ''' </summary>
    Friend Function Select_GPSTracking(ByRef dsData As DataSet _
                         , ByVal xFromDate As String _
                         , ByVal xToDate As String) As Boolean

        Try
            strSQL = " SELECT t.*,c.CustName,ca.BranchName "
            strSQL = strSQL & ",CONVERT(VARCHAR(10), CAST(t.[VisitedDate] AS DATETIME), 103) AS VisitedDateDisplay"
            strSQL = strSQL & " FROM GPSTracking t INNER JOIN Customer c ON t.CustNo = c.CustNo LEFT OUTER JOIN CustomerAddress ca ON (t.BranchNo = ca.BranchNo and t.CustNo = ca.CustNo)"
            ' The first ten characters of last_modified's text form are compared with the bounds,
            ' so the bounds must match how the server renders that column as text.
            strSQL = strSQL & " WHERE LEFT(t.last_modified, 10) BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ""
            strSQL = strSQL & " ORDER BY VisitedDate,VisitedTime,SalesNo"
            Fill_DataSet(dsData, "GPSTracking")
            Select_GPSTracking = True
        Catch ex As Exception
            Select_GPSTracking = False
            MessageBox.Show(ex.Message, "Select_GPSTracking", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function

End Class
