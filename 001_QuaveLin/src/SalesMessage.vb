''' <summary>
''' Reads and updates sales messages stored in Message, with recipients in MessageTo and names taken
''' from Employee. Header queries filter by a date range on either CreatedDate or last_modified,
''' then narrow the rows with security filters that append clauses to the same SQL string, so the
''' order of appends decides where each filter lands. The Select_ methods pick SQL Server or MySQL
''' syntax by DB_DRIVER and report success as a Boolean, while the Get methods return a DataSet or
''' Nothing. Errors are shown in a message box instead of being thrown.
''' </summary>
Public Class SalesMessage
    Inherits Database
    ''' <summary>
    ''' Shared with the base class through sSqlCmdText; Fill_DataSet and Execute_NonQuery receive no
    ''' SQL argument and run whatever was last stored here.
    ''' </summary>
    Private Property cmdText() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region "Class Function"
    ''' <summary>
    ''' Returns message headers joined to their Sales row for a date range; iFromDate and iToDate
    ''' are compared as yyyy/mm/dd text, so they must be zero-padded in that form for BETWEEN to
    ''' order them correctly. Returns Nothing on error.
    ''' </summary>
    Public Function GetSalesHeaderByTime(ByVal bySentTo As Boolean, ByVal byDocDate As Boolean, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As DataSet
        Try
            ' CreatedDateDisplay renders CreatedDate with SQL Server style 103 (dd/mm/yyyy) next
            ' to the raw CreatedDate column.
            cmdText = " SELECT " & _
                         " s.SalesNo, m.MsgID, m.CreatedDate, " & _
                         " CONVERT(VARCHAR(10), CAST(m.CreatedDate AS DATETIME), 103) AS CreatedDateDisplay, " & _
                         " m.CreatedTime, m.RefCustNo, m.RefDocNo, m.MsgText, " & _
                         " m.last_modified " & _
                         " FROM " & _
                         " Sales s " & _
                         " INNER JOIN " & _
                         " Message m " & _
                         " ON s.SalesNo = m.SalesNo "
            ' Style 111 turns the chosen column into yyyy/mm/dd text and BETWEEN then compares
            ' strings, so both ends of the range are inclusive.
            If byDocDate Then
                cmdText += " WHERE " & _
                           " CONVERT(VARCHAR(10), m.CreatedDate, 111) " & _
                           "Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                cmdText += " WHERE " & _
                           " CONVERT(VARCHAR(10), m.last_modified, 111) " & _
                           "Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End If
            ' In sent-to mode the filters are appended inside the MessageTo subquery, so they
            ' restrict recipients rather than the outer rows; the closing parenthesis is added
            ' only after both filters for that reason.
            If bySentTo Then
                cmdText += " AND m.MsgID IN (SELECT MsgID FROM MessageTo"
                Filter_Security_Branch(cmdText, True)
                ' For groups outside its admin list this appends AND with a SentTo restriction;
                ' for those groups it appends nothing.
                Filter_Security_SentTo(cmdText)
                cmdText += " )"
            Else
                Filter_Security_Branch(cmdText, False)
                Filter_Security_Sales(cmdText, False)
            End If
            ' ORDER BY is appended after every filter; appended earlier, the filters would follow
            ' it and the SQL would be invalid.
            cmdText += " ORDER BY s.SalesNo, m.MsgID"

            ds = New DataSet
            Fill_DataSet(ds, "MsgHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read MsgHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same query as GetSalesHeaderByTime, but iSalesNo is applied only when bySentTo is False; in
    ''' sent-to mode rows are narrowed by recipient and iSalesNo is not used.
    ''' </summary>
    Public Function GetSalesHeaderBySalesByTime(ByVal bySentTo As Boolean, ByVal byDocDate As Boolean, ByVal iSalesNo As String, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Dim ds As DataSet
        Try
            cmdText = " SELECT " & _
                         " s.SalesNo, m.MsgID, m.CreatedDate, " & _
                         " CONVERT(VARCHAR(10), CAST(m.CreatedDate AS DATETIME), 103) AS CreatedDateDisplay, " & _
                         " m.CreatedTime, m.RefCustNo, m.RefDocNo, m.MsgText, " & _
                         " m.last_modified " & _
                         " FROM " & _
                         " Sales s " & _
                         " INNER JOIN " & _
                         " Message m " & _
                         " ON s.SalesNo = m.SalesNo"
            If byDocDate Then
                cmdText += "  WHERE " & _
                           " CONVERT(VARCHAR(10), m.CreatedDate, 111) " & _
                           "Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            Else
                cmdText += "  WHERE " & _
                           " CONVERT(VARCHAR(10), m.last_modified, 111) " & _
                           "Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            End If
            If bySentTo Then
                cmdText += " AND m.MsgID IN (SELECT MsgID FROM MessageTo"
                Filter_Security_Branch(cmdText, True)
                Filter_Security_SentTo(cmdText)
                cmdText += " )"
            Else
                ' The salesperson condition is placed before the security filters so the date
                ' WHERE, this AND and their appended clauses form one chain.
                cmdText += " AND " & _
                           " s.SalesNo = " & CSQ(iSalesNo)
                Filter_Security_Branch(cmdText, False)
                Filter_Security_Sales(cmdText, False)
            End If
            cmdText += " ORDER BY s.SalesNo, m.MsgID "

            ds = New DataSet
            Fill_DataSet(ds, "MsgHeader")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read MsgHeader data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up the recipients of one message by MsgID; the LEFT OUTER JOIN keeps recipients with
    ''' no Employee row, leaving EmpName null for them, and ReadDate is reformatted as dd/mm/yyyy.
    ''' </summary>
    Public Function GetMsgDetailBySalesNo(ByVal xMsgID As String) As DataSet
        Dim ds As DataSet
        Try
            cmdText = " SELECT " & _
                         " mt.MsgID, mt.SentTo, E.EmpName, mt.IsRead, " & _
                         "CONVERT(VARCHAR(10), CAST(mt.ReadDate AS DATETIME), 103) AS ReadDate " & _
                         "FROM MessageTo mt " & _
                         " LEFT OUTER JOIN Employee E" & _
                         " ON mt.SentTo = E.EmpCode" & _
                         " WHERE mt.MsgID = " & CSQ(xMsgID) & _
                         " ORDER BY mt.MsgID, mt.SentTo"

            ds = New DataSet
            Fill_DataSet(ds, "MsgDetail")
            Return ds
        Catch ex As Exception
            MessageBox.Show("Could not read SalesDetail data!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's DataSet with a MessageH table for a date range and returns True, or False
    ''' after showing the error. Both driver branches return CreatedDate aliased as dd/mm/yyyy text,
    ''' replacing the stored column of the same name in the result.
    ''' </summary>
    Friend Function Select_Header_By_Date(ByRef dsData As DataSet, ByVal byDocDate As Boolean, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            cmdText = " SELECT MsgID,SalesNo, CreatedTime,RefCustNo,RefDocNo,MsgText, Latitude,Longitude,SatelliteTime, last_modified"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    ' The MySQL branch parses CreatedDate from yyyy/mm/dd text and reformats it as
                    ' dd/mm/yyyy, matching the style 103 output of the other branch.
                    cmdText += ", date_format(STR_TO_DATE(CreatedDate,'%Y/%m/%d'),'%d/%m/%Y') AS CreatedDate"
                Case Else
                    cmdText += ", CONVERT(VARCHAR(10), CAST(CreatedDate AS DATETIME), 103) AS CreatedDate"
            End Select
            cmdText += " FROM Message"
            If byDocDate Then
                ' CreatedDate is compared raw, so the range strings must match its stored
                ' yyyy/mm/dd text; last_modified is first converted to that form on either driver.
                cmdText += " WHERE (CreatedDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ")"
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdText += " WHERE date_format(last_modified,'%Y/%m/%d') Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                    Case Else
                        cmdText += " WHERE CONVERT(VARCHAR(10), last_modified, 111) Between " & CSQ(xFromDate) & " And " & CSQ(xToDate)
                End Select
            End If
            cmdText += " ORDER BY MsgID"
            Fill_DataSet(dsData, "MessageH")
            Select_Header_By_Date = True
        Catch ex As Exception
            Select_Header_By_Date = False
            MessageBox.Show("Could not read Sales Message Header data!" & vbNewLine & ex.Message, "Select_Header_By_Date", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Adds a person filter to the date query: a message qualifies if bySalesNo wrote it or is
    ''' among its MessageTo recipients.
    ''' </summary>
    Friend Function Select_Header_By_Date(ByRef dsData As DataSet, ByVal byDocDate As Boolean, ByVal bySalesNo As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        Try
            cmdText = " SELECT MsgID,SalesNo, CreatedTime,RefCustNo,RefDocNo,MsgText, Latitude,Longitude,SatelliteTime, last_modified"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    cmdText += ", date_format(STR_TO_DATE(CreatedDate,'%Y/%m/%d'),'%d/%m/%Y') AS CreatedDate"
                    ' The table name is quoted with each driver's identifier quotes, backticks for
                    ' MySQL and brackets otherwise.
                    cmdText += " FROM `Message` "
                Case Else
                    cmdText += ", CONVERT(VARCHAR(10), CAST(CreatedDate AS DATETIME), 103) AS CreatedDate"
                    cmdText += " FROM [Message] "
            End Select
            If byDocDate Then
                cmdText += " WHERE (CreatedDate BETWEEN " & CSQ(xFromDate) & " AND " & CSQ(xToDate) & ")"
            Else
                Select Case DB_DRIVER
                    Case "MySQL ODBC"
                        cmdText += " WHERE (date_format(last_modified,'%Y/%m/%d') Between " & CSQ(xFromDate) & " And " & CSQ(xToDate) & ")"
                    Case Else
                        cmdText += " WHERE (CONVERT(VARCHAR(10), last_modified, 111) Between " & CSQ(xFromDate) & " And " & CSQ(xToDate) & ")"
                End Select
            End If
            ' The OR pair is grouped in its own parentheses so this AND applies to the whole
            ' either-or test; without it, messages sent to bySalesNo would pass regardless of
            ' date, since AND binds tighter than OR.
            cmdText += " AND (SalesNo = " & CSQ(bySalesNo) & " OR (MsgID IN (SELECT DISTINCT MsgID FROM MessageTo WHERE SentTo = " & CSQ(bySalesNo) & "))) ORDER BY MsgID"
            Fill_DataSet(dsData, "MessageH")
            Select_Header_By_Date = True
        Catch ex As Exception
            Select_Header_By_Date = False
            MessageBox.Show("Could not read Sales Message Header data!" & vbNewLine & ex.Message, "Select_Header_By_Date", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Fills a MessageTo table with the recipients of one message and their read state, returning
    ''' True on success and False after showing the error.
    ''' </summary>
    Friend Function Select_Detail(ByRef dsData As DataSet, ByVal xMsgID As String) As Boolean
        Try
            cmdText = " SELECT mt.MsgID,mt.SentTo,E.EmpName,mt.IsRead"
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    ' An empty ReadDate is passed through as empty instead of being fed to the
                    ' date conversion; other values are reformatted as dd/mm/yyyy.
                    cmdText += ", (CASE mt.ReadDate WHEN '' then '' ELSE date_format(STR_TO_DATE(mt.ReadDate,'%Y/%m/%d'),'%d/%m/%Y') END ) AS ReadDate"
                Case Else
                    cmdText += ", (CASE mt.ReadDate WHEN '' then '' ELSE CONVERT(VARCHAR(10), CAST(mt.ReadDate AS DATETIME), 103) END ) AS ReadDate"
            End Select
            cmdText += " FROM MessageTo mt LEFT OUTER JOIN Employee E ON mt.SentTo = E.EmpCode WHERE mt.MsgID = " & CSQ(xMsgID) & " ORDER BY mt.MsgID, mt.SentTo"
            Fill_DataSet(dsData, "MessageTo")
            Select_Detail = True
        Catch ex As Exception
            Select_Detail = False
            MessageBox.Show("Could not read Sales Message Detail data!" & vbNewLine & ex.Message, "Select_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Marks one recipient's copy of a message as read and stamps ReadDate with CurrentDate.
    ''' Returns True whenever no exception occurs, even if no row matched, since recordAffect is not
    ''' checked.
    ''' </summary>
    Friend Function Update_Read_Message(ByVal xMsgID As String, ByVal xSentTo As String) As Boolean
        Try
            cmdText = " UPDATE MessageTo SET IsRead = 1,ReadDate = " & CSQ(CurrentDate) & " WHERE MsgID = " & CSQ(xMsgID) & " AND SentTo = " & CSQ(xSentTo)
            recordAffect = Execute_NonQuery(False)
            Update_Read_Message = True
        Catch ex As Exception
            Update_Read_Message = False
            MessageBox.Show(ex.Message, "Update_Read_Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try


    End Function

    ''' <summary>
    ''' Appends a branch restriction to icmdtext and also returns the changed string. Groups in the
    ''' list, compared after lowercasing and trimming, get no restriction; others are limited to
    ''' branches linked to their EmpCode in EmpOfBranch.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, Optional ByVal WHERE_Condition As Boolean = False) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    ' WHERE_Condition picks the keyword: True opens a new WHERE, False extends an
                    ' existing condition with AND.
                    If WHERE_Condition Then
                        icmdtext += " WHERE"
                    Else
                        icmdtext += " AND"
                    End If
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext += " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        ' A user lacking either UserID or EmpCode gets a condition that is never
                        ' true, so the query returns no rows rather than unfiltered ones.
                        icmdtext += " 1 = 0"
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function

    ''' <summary>
    ''' Same pattern as Filter_Security_Branch1, but restricts SalesNo to the user's EmpCode and to
    ''' employees whose ManagerNo is that EmpCode. For example, a manager sees their own rows and
    ''' their direct reports' rows, but not those of the reports' own reports.
    ''' </summary>
    Friend Function Filter_Security_Sales1(ByRef icmdtext As String, Optional ByVal WHERE_Condition As Boolean = False) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If WHERE_Condition Then
                        icmdtext += " WHERE"
                    Else
                        icmdtext += " AND"
                    End If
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

    ''' <summary>
    ''' Like Filter_Security_Sales1 but tests the SentTo column, so inside the MessageTo subquery it
    ''' keeps messages addressed to the user or their direct reports.
    ''' </summary>
    Friend Function Filter_Security_SentTo(ByRef icmdtext As String, Optional ByVal WHERE_Condition As Boolean = False) As String
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                Case Else
                    If WHERE_Condition Then
                        icmdtext += " WHERE"
                    Else
                        icmdtext += " AND"
                    End If
                    If Login_Account.UserID.Trim <> "" AndAlso Login_Account.EmpCode.Trim <> "" Then
                        icmdtext += " SentTo IN (SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & ")"
                    Else
                        icmdtext += " 1 = 0"
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Filter_Security", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return icmdtext
    End Function
#End Region

End Class
