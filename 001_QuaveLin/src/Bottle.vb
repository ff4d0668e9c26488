''' <summary>
''' Reads bottle documents, their lines and period transactions from the database into DataTables,
''' and sets the EndPeriod flag on a period's documents. Each method builds its SQL in strSQL, which
''' stores it in the inherited sSqlCmdText, then calls Fill_DataTable or Execute_NonQuery with no
''' SQL argument, so the text must be set just before each call. Dates are held as "yyyy/MM/dd"
''' text, so ranges and periods are compared as strings, and the SQL dialect is chosen from
''' LANRERO.DB_DRIVER. On failure a message box is shown and the readers return Nothing. The two
''' Friend filters append WHERE or AND clauses that limit rows to the logged-in employee's branches
''' or sales team.
''' </summary>
Public Class Bottle
    Inherits Database
    Private Property strSQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Lists headers between two dates, both ends included. When xByDocument is True it filters on
    ''' DocDate, otherwise on the day part of last_modified. Both bounds are "yyyy/MM/dd" text,
    ''' which sorts in date order, so Between works on the strings.
    ''' </summary>
    Public Function GetBottleHeaderByTime(ByVal xByDocument As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            '-- iFromDate -> iToDate = "yyyy/MM/dd"
            strSQL = "SELECT h.DocNo, h.DocDate, h.SalesNo, h.CustNo, c.CustName, h.TotalAmount, h.DocStatus"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    ' Turns the stored "yyyy/MM/dd" text into "dd/MM/yyyy" for display; style 103
                    ' does the same on SQL Server.
                    strSQL &= " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDate_Display"
                Case Else   'MS SQL
                    strSQL &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDate_Display"
            End Select
            strSQL &= " FROM BottleHeader h INNER JOIN Customer c ON h.CustNo = c.CustNo"
            If xByDocument Then
                strSQL &= " WHERE h.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        strSQL &= " WHERE date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else   'MS SQL
                        ' Style 111 renders last_modified as "yyyy/mm/dd" with no time part, so
                        ' every moment of iToDate's day falls inside the range, as in the MySQL
                        ' branch.
                        strSQL &= " WHERE CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            ' The security filters run before ORDER BY is appended, and False is passed because a
            ' WHERE clause is already open.
            Filter_Security_Branch(strSQL, False, "c.")
            Filter_Security_Sales(strSQL, False)
            strSQL &= " ORDER BY h.DocNo"
            Dim dt As New DataTable("BottleHeader")
            Fill_DataTable(dt, "BottleHeader")
            Return (dt)
        Catch ex As Exception
            MessageBox.Show("Could not read BottleHeader data!" & vbNewLine & ex.Message, _
             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Callers get Nothing, not an empty table, when the query fails.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same query as GetBottleHeaderByTime, but always limited to one SalesNo, so the date test is
    ''' joined with AND instead of opening the WHERE.
    ''' </summary>
    Public Function GetBottleHeaderBySalesByTime(ByVal xByDocument As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataTable
        Try
            '-- iFromDate -> iToDate = "yyyy/MM/dd"
            strSQL = "SELECT h.DocNo, h.DocDate, h.SalesNo, h.CustNo, c.CustName, h.TotalAmount, h.DocStatus"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    strSQL &= " , date_format(STR_TO_DATE(DocDate,'%Y/%m/%d'),'%d/%m/%Y') AS DocDate_Display"
                Case Else   'MS SQL
                    strSQL &= ", CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) AS DocDate_Display"
            End Select
            strSQL &= " FROM BottleHeader h INNER JOIN Customer c ON h.CustNo = c.CustNo " & _
             "WHERE h.SalesNo = " & CSQ(iSalesNo)
            If xByDocument Then
                strSQL &= " AND h.DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                Select Case LANRERO.DB_DRIVER
                    Case "MySQL ODBC"
                        strSQL &= " AND date_format(h.last_modified,'%Y/%m/%d') Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                    Case Else   'MS SQL
                        strSQL &= " AND CONVERT(VARCHAR(10), h.last_modified, 111) Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
                End Select
            End If
            strSQL &= " ORDER BY h.DocNo"
            Dim dt As New DataTable("BottleHeader")
            Fill_DataTable(dt, "BottleHeader")
            Return (dt)
        Catch ex As Exception
            MessageBox.Show("Could not read BottleHeader data!" & vbNewLine & ex.Message, _
             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetBottleDetail(ByVal iDocNo As String) As DataTable
        Try
            ' Qty_Display divides the stored quantity by UnitFactor, e.g. Qty 24 with UnitFactor
            ' 12 shows 2 of the unit named in UnitName; rows come back in Seq order.
            strSQL = "SELECT d.DocNo, d.Seq, d.ItemCode, i.ItemDesc, (d.Qty / d.UnitFactor) As Qty_Display, " & _
             "d.UnitName, d.Price, d.Amount FROM BottleDetail d INNER JOIN Item i ON d.ItemCode = i.ItemCode " & _
             "WHERE d.DocNo = " & CSQ(iDocNo) & _
             " ORDER BY d.Seq"
            Dim dt As New DataTable("BottleDetail")
            Fill_DataTable(dt, "BottleDetail")
            Return (dt)
        Catch ex As Exception
            MessageBox.Show("Could not read BottleDetail data!" & vbNewLine & ex.Message, _
             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetBottleTransac(ByVal iPeriod As String) As DataTable
        Try
            ' Left(docdate,7) of "yyyy/MM/dd" text is "yyyy/MM", so iPeriod must use that form;
            ' documents with status 'C' are left out.
            strSQL = "SELECT * FROM Buy_Bottle where docstatus <> 'C' and left(docdate,7) = " & CSQ(iPeriod) & " order by docdate"
            Dim dt As New DataTable("CaseTransac")
            Fill_DataTable(dt, "CaseTransac")
            Return (dt)
        Catch ex As Exception
            MessageBox.Show("Could not read CaseTransac data!" & vbNewLine & ex.Message, _
             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function UpdateBottleTransac_EndPeriodFlag(ByVal iPeriod As String, ByVal Flag As Short) As Short
        Try
            ' Sets EndPeriod on every header of the period whose status is not 'C'. Assigning
            ' last_modified to itself keeps its value, and on MySQL an explicit assignment also
            ' stops an ON UPDATE timestamp from advancing, so flagging does not move documents in
            ' the last_modified searches.
            strSQL = "UPDATE BottleHeader SET EndPeriod = " & Flag & ", last_modified = last_modified WHERE Left(DocDate,7)=" & CSQ(iPeriod) & " AND DocStatus <> 'C'"
            recordAffect = Me.Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not update EndPeriod Flag (BottleHeader)!" & vbNewLine & ex.Message, _
             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The count of rows touched is narrowed to Short for the caller.
        Return CShort(recordAffect)
    End Function

    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            ' Group IDs are lower-cased and trimmed first, so "Admin " is exempt like "admin";
            ' exempt groups get no clause, and icmdtext is returned unchanged.
            Dim mGroupID As String = Login_Account.GroupID.ToLower.Trim
            If mGroupID <> "melvero" AndAlso mGroupID <> "admin" AndAlso _
             mGroupID <> "administrator" AndAlso mGroupID <> "administrators" Then
                ' WHERE_Condition True opens a new WHERE clause; False joins an existing one with
                ' AND.
                If WHERE_Condition Then
                    icmdtext &= " WHERE"
                Else
                    icmdtext &= " AND"
                End If
                If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                    ' Allows rows whose BranchCode is any branch linked to the user's employee
                    ' code in EmpOfBranch.
                    icmdtext &= " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                Else
                    ' No employee link for this user, so no branch is allowed.
                    icmdtext &= " 1 = 0"
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The text is both changed through ByRef and returned, so callers may use either.
        Return icmdtext
    End Function

    Friend Function Filter_Security_Sales1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean) As String
        Try
            Dim mGroupID As String = Login_Account.GroupID.ToLower.Trim
            If mGroupID <> "melvero" AndAlso mGroupID <> "admin" AndAlso _
             mGroupID <> "administrator" AndAlso mGroupID <> "administrators" Then
                If WHERE_Condition Then
                    icmdtext &= " WHERE"
                Else
                    icmdtext &= " AND"
                End If
                If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                    ' Covers the employee and direct reports only: for E1, an E2 with ManagerNo E1
                    ' is included, but an E3 managed by E2 is not.
                    icmdtext &= " SalesNo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                Else
                    ' No employee link for this user, so no SalesNo is allowed.
                    icmdtext &= " 1 = 0"
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function

End Class
