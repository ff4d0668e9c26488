' Builds and runs the issue report query joining CustomerIssue to Customer, with a left join to
' IssueType so issues without a matching type are kept, and returns a DataTable named
' CustomerIssue. Both overloads assemble the SQL in CMD piece by piece, switching date syntax on
' LANRERO.DB_DRIVER between MySQL functions and T-SQL CONVERT. They then call Fill_DataTable,
' which is given no SQL text. Neither overload catches exceptions, so database errors reach the
' caller.
Imports System.Data

Public Class CustomerIssue
    Inherits Database
    Private Property CMD() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property
    Public Function GetTransaction(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        ' ShowSolveStatus always comes back as an empty string from the query; Longitude precedes
        ' Latitude here, the reverse of the other overload, which matters only for access by
        ' column ordinal.
        CMD = " select c.CustNo,c.CustName,i.IssueTime,i.IssueType,t.IssueTypeDesc,i.IssueSeq,i.IssueDesc,i.SolveStatus,'' as ShowSolveStatus "
        CMD &= ",i.Longitude,i.Latitude "
        Select Case LANRERO.DB_DRIVER
            Case "MySQL ODBC"
                ' IssueDate is parsed as yyyy/mm/dd text and shown as dd/mm/yyyy; any driver other
                ' than MySQL ODBC gets the same layout through T-SQL style 103.
                CMD &= ", date_format(STR_TO_DATE(i.IssueDate,'%Y/%m/%d'),'%d/%m/%Y') AS IssueDateDisplay"
            Case Else
                CMD &= ", CONVERT(VARCHAR(10), CAST(i.IssueDate AS DATETIME), 103) AS IssueDateDisplay"
        End Select
        CMD &= " from CustomerIssue i inner join Customer c on i.CustNo = c.CustNo"
        CMD &= " left join IssueType t on t.IssueType = i.IssueType "
        ' True compares the stored IssueDate text directly, so the bounds must follow its
        ' yyyy/mm/dd layout; False formats last_modified as yyyy/mm/dd (MySQL pattern or T-SQL
        ' style 111) before comparing, and BETWEEN includes both ends.
        If xByDocument = True Then
            CMD &= " WHERE i.IssueDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
        Else
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    CMD &= " WHERE date_format(i.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Case Else
                    CMD &= " WHERE CONVERT(VARCHAR(10), i.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End Select
        End If
        CMD &= " order by i.IssueDate,i.IssueTime"

        Dim dt As New Data.DataTable("CustomerIssue")
        Fill_DataTable(dt, "CustomerIssue")
        Return dt
    End Function
    Public Function GetTransaction(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        CMD = " select c.CustNo,c.CustName,i.IssueTime,i.IssueType,t.IssueTypeDesc,i.IssueSeq,i.IssueDesc,i.SolveStatus,'' as ShowSolveStatus "
        CMD &= ",i.Latitude,i.Longitude"
        Select Case LANRERO.DB_DRIVER
            Case "MySQL ODBC"
                CMD &= ", date_format(STR_TO_DATE(i.IssueDate,'%Y/%m/%d'),'%d/%m/%Y') AS IssueDateDisplay"
            Case Else
                CMD &= ", CONVERT(VARCHAR(10), CAST(i.IssueDate AS DATETIME), 103) AS IssueDateDisplay"
        End Select
        CMD &= " from CustomerIssue i inner join Customer c on i.CustNo = c.CustNo"
        CMD &= " left join IssueType t on t.IssueType = i.IssueType "
        ' Keeps only customers whose GroupCode appears in any TripSchedule row for the given sales
        ' number; the date filter below is then added with AND instead of WHERE.
        CMD &= " WHERE c.GroupCode IN ( SELECT DISTINCT GroupCode FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo) & ")"
        If xByDocument = True Then
            CMD &= " AND i.IssueDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
        Else
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    CMD &= " AND date_format(i.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                Case Else
                    CMD &= " AND CONVERT(VARCHAR(10), i.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End Select
        End If
        CMD &= " order by i.IssueDate,i.IssueTime"

        Dim dt As New Data.DataTable("CustomerIssue")
        Fill_DataTable(dt, "CustomerIssue")
        Return dt
    End Function
End Class
