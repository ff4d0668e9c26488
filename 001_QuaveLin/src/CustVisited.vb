' Reads and writes visit rows that link a SalesNo to a CustNo, with a plan date, a visit date and
' a ReasonCode. Each method builds one SQL statement in the SQL property, which stores it in the
' inherited sSqlCmdText field. It then calls the inherited Execute_NonQuery or Fill_DataSet,
' passing no statement text, so the statement must be complete before that call. Every string
' value goes through CSQ before it joins the text. Each method catches its own failures: a message
' box names the method, writes return 0, and reads return whatever the DataSet holds by then.
Imports System.Data.OleDb
Public Class CustVisited
    Inherits Database
    ''' <summary>
    ''' Private wrapper over the inherited sSqlCmdText field. Assigning to it and appending with
    ''' &amp;= edit that shared field directly.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Custom Data Type"
    ''' <summary>
    ''' Every column is a String, dates included, so all values go into the INSERT as text. The
    ''' time-range reads cast PlanDate and VisitDate to DATETIME, which needs that text to be
    ''' convertible.
    ''' </summary>
    Structure CustVisitedType
        ' Define Param for CustVisited Table
        Public SalesNo As String
        Public CustNo As String
        Public PlanDate As String
        Public VisitDate As String
        Public ReasonCode As String
    End Structure
#End Region

#Region "Method"
    ''' <summary>
    ''' If the insert throws, a message box is shown, recordAffect is set to 0 and the
    ''' function returns 0.
    ''' </summary>
    Public Function AddCustVisited(ByVal record As CustVisitedType) As Short
        Try
            SQL = "INSERT INTO CustVisited(SalesNo, CustNo, PlanDate, VisitDate, ReasonCode)"
            SQL &= " VALUES(" & CSQ(record.SalesNo)
            SQL &= ", " & CSQ(record.CustNo)
            SQL &= ", " & CSQ(record.PlanDate)
            SQL &= ", " & CSQ(record.VisitDate)
            SQL &= ", " & CSQ(record.ReasonCode)
            SQL &= ")"
            ' The result goes into the shared recordAffect field, and that field is what the
            ' function returns.
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not add new record to customer visited!" & vbCrLf & ex.Message, "AddCustVisited", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Removes every visit row for the given SalesNo, whatever the customer. It returns
    ''' recordAffect, or 0 after an error.
    ''' </summary>
    Public Function DeleteCustVisitedBySalesNo(ByVal iSalesNo As String) As Short
        Try
            SQL = "DELETE CustVisited"
            SQL &= " WHERE SalesNo = " & CSQ(iSalesNo)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record from customer visited!" & vbCrLf & ex.Message, "DeleteCustVisitedBySalesNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
    ''' <summary>
    ''' Narrows the delete to one SalesNo and CustNo pair. All plan and visit dates for that pair go
    ''' at once.
    ''' </summary>
    Public Function DeleteCustVisitedBySalesNoCustNo(ByVal iSalesNo As String, ByVal iCustNo As String) As Short
        Try
            SQL = "DELETE CustVisited"
            SQL &= " WHERE SalesNo = " & CSQ(iSalesNo)
            SQL &= " AND CustNo = " & CSQ(iCustNo)
            recordAffect = Execute_NonQuery(False)

        Catch ex As Exception
            MessageBox.Show("Could not delete record from customer visited!" & vbCrLf & ex.Message, "DeleteCustVisitedBySalesNoCustNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            recordAffect = 0
        End Try
        Return recordAffect
    End Function
    Public Function GetCustVisitedBySalesNo(ByVal iSalesNo As String) As DataSet
        ' Created before the Try so the caller gets this DataSet rather than Nothing even when the
        ' query fails. After a failure it may hold no CustVisited table.
        Dim strOut As New DataSet
        Try
            SQL = " SELECT v.SalesNo, v.CustNo, c.CustName, v.PlanDate, v.VisitDate, v.ReasonCode, r.ReasonDesc"
            SQL &= " FROM CustVisited v"
            ' The inner joins drop any visit whose CustNo has no Customer row or whose ReasonCode
            ' has no Reason row. The result can therefore have fewer rows than the table.
            SQL &= " INNER JOIN Customer c ON v.CustNo = c.CustNo"
            SQL &= " INNER JOIN Reason r ON v.ReasonCode = r.ReasonCode"
            SQL &= " WHERE v.SalesNo = " & CSQ(iSalesNo)
            ' Groups rows by customer, then orders each customer's visits by plan date and then
            ' visit date.
            SQL &= " ORDER BY v.CustNo, v.PlanDate, v.VisitDate"
            Fill_DataSet(strOut, "CustVisited")
        Catch ex As Exception
            MessageBox.Show("Could not read customer visited data!" & vbCrLf & ex.Message, "GetCustVisitedBySalesNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strOut
    End Function
    Public Function GetCustVisitedBySalesNoByCustNo(ByVal iSalesNo As String, ByVal iCustNo As String) As DataSet
        Dim strOut As New DataSet
        Try
            SQL = " SELECT v.SalesNo, v.CustNo, c.CustName, v.PlanDate, v.VisitDate, v.ReasonCode, r.ReasonDesc"
            SQL &= " FROM CustVisited v"
            SQL &= " INNER JOIN Customer c ON v.CustNo = c.CustNo"
            SQL &= " INNER JOIN Reason r ON v.ReasonCode = r.ReasonCode"
            SQL &= " WHERE v.SalesNo = " & CSQ(iSalesNo)
            SQL &= " AND v.CustNo = " & CSQ(iCustNo)
            ' The WHERE clause fixes CustNo, so the ordering starts at PlanDate.
            SQL &= " ORDER BY v.PlanDate, v.VisitDate"
            Fill_DataSet(strOut, "CustVisited")
        Catch ex As Exception
            MessageBox.Show("Could not read customer visited data!" & vbCrLf & ex.Message, "GetCustVisitedBySalesNoByCustNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strOut
    End Function

    Public Function GetCustVisitedBySalesNoByTime(ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim strOut As New DataSet
        Try
            ' CONVERT style 103 renders the DATETIME as dd/mm/yyyy text, and VARCHAR(10) holds
            ' exactly those ten characters. The aliases keep the original column names.
            SQL = "SELECT v.SalesNo, v.CustNo, c.CustName, CONVERT(VARCHAR(10), CAST(v.PlanDate AS DATETIME), 103) as PlanDate, CONVERT(VARCHAR(10), CAST(v.VisitDate AS DATETIME), 103) as VisitDate, v.ReasonCode, r.ReasonDesc"
            SQL &= " FROM CustVisited v"
            SQL &= " INNER JOIN Customer c ON v.CustNo = c.CustNo"
            SQL &= " INNER JOIN Reason r ON v.ReasonCode = r.ReasonCode"
            SQL &= " WHERE v.SalesNo = " & CSQ(iSalesNo)
            ' The filter uses last_modified, not PlanDate or VisitDate. Its first ten characters
            ' are compared as text with BETWEEN, which includes both ends. iFromDate and iToDate
            ' must use the same character layout as that prefix for the range to order correctly.
            SQL &= " AND left(v.last_modified, 10) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            ' Because the names are qualified with v, this sorts by the stored PlanDate and
            ' VisitDate columns, not by the converted text in the select list.
            SQL &= " ORDER BY v.CustNo, v.PlanDate, v.VisitDate"
            Fill_DataSet(strOut, "CustVisited")
        Catch ex As Exception
            MessageBox.Show("Could not read customer visited data!" & vbCrLf & ex.Message, "GetCustVisitedBySalesNoByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' Runs the same query as GetCustVisitedBySalesNoByTime without the SalesNo filter. It returns
    ''' the visits of every SalesNo whose last_modified prefix falls in the range.
    ''' </summary>
    Public Function GetCustVisitedByTime(ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim strOut As New DataSet
        Try
            SQL = "SELECT v.SalesNo, v.CustNo, c.CustName, CONVERT(VARCHAR(10), CAST(v.PlanDate AS DATETIME), 103) as PlanDate, CONVERT(VARCHAR(10), CAST(v.VisitDate AS DATETIME), 103) as VisitDate, v.ReasonCode, r.ReasonDesc"
            SQL &= " FROM CustVisited v"
            SQL &= " INNER JOIN Customer c ON v.CustNo = c.CustNo"
            SQL &= " INNER JOIN Reason r ON v.ReasonCode = r.ReasonCode"
            SQL &= " WHERE left(v.last_modified, 10) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            SQL &= " ORDER BY v.CustNo, v.PlanDate, v.VisitDate"
            Fill_DataSet(strOut, "CustVisited")
        Catch ex As Exception
            MessageBox.Show("Could not read customer visited data!" & vbCrLf & ex.Message, "GetCustVisitedByTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return strOut
    End Function
#End Region

End Class
