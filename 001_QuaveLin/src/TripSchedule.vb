''' <summary>
''' Reads and writes rows of the TripSchedule table, each tying a sales number to a trip group code
''' and a visit date, and refreshes last_modified on TripGroup, TripGroupMember and TripSchedule by
''' group code. Every method builds its statement into SQL and then calls an inherited helper that
''' takes no query text, so the text travels through sSqlCmdText and must be set just before that
''' call. Most interactive methods report failures in a message box, and several write methods log a
''' Save_Log entry after a change. The _Import variants stay silent, keep the exception text in ERR
''' and skip logging. Display dates are cut out of VisitDate with driver-specific SQL chosen from
''' LANRERO.DB_DRIVER.
''' </summary>
Public Class TripSchedule
    Inherits Database
    ''' <summary>
    ''' Wraps the inherited sSqlCmdText. Execute_NonQuery, Fill_DataTable and Fill_DataSet are
    ''' called without the statement, so this is the only way a query reaches them.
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
    ''' Result flag shared by the Boolean methods. Each of their paths assigns it before returning,
    ''' so a value from an earlier call is never returned by mistake.
    ''' </summary>
    Private rResult As Boolean
    ''' <summary>
    ''' Carries one row for the two Add methods. VisitDate is a string written as given, while the
    ''' display queries below slice it by character position as yyyy-mm-dd.
    ''' </summary>
    Public Structure TripScheduleType
        Friend IsRecord As Boolean
        Friend SalesNo As String
        Friend GroupCode As String
        Friend VisitDate As String
    End Structure
    ''' <summary>
    ''' Holds the exception message from the last failed _Import call. It is never cleared on
    ''' success, so read it only right after a method returned False.
    ''' </summary>
    Dim _ERR As String
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Inserts one row stamped with the current time in last_modified. It returns True only when at
    ''' least one row was affected, and only then logs the INSERT with the second numeric Save_Log
    ''' flag set. On an exception it shows a dialog and returns False.
    ''' </summary>
    Public Function AddTripSchedule(ByVal record As TripScheduleType) As Boolean
        Try
            ' Execute_NonQuery turns GETDATE() into NOW() for MySQL.
            SQL = " INSERT INTO TripSchedule(SalesNo, GroupCode, VisitDate, last_modified) VALUES(" & CSQ(record.SalesNo) & ", " & CSQ(record.GroupCode) & ", " & CSQ(record.VisitDate) & ", GETDATE() )"

            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                rResult = True
                Save_Log(LANRERO.CurrentTask, "", SQL, 0, 1, 0, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show("Could not add new record to TripSchedule!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function
    ''' <summary>
    ''' Import variant of the insert: it omits last_modified and writes no log. It also shows no
    ''' dialog; on failure it returns False and leaves the message in ERR for the caller.
    ''' </summary>
    Public Function AddTripSchedule_Import(ByVal record As TripScheduleType) As Boolean
        Try
            SQL = "INSERT INTO TripSchedule(SalesNo, GroupCode, VisitDate) VALUES(" & CSQ(record.SalesNo) & ", " & CSQ(record.GroupCode) & ", " & CSQ(record.VisitDate) & ")"
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                rResult = True
            Else
                rResult = False
            End If
        Catch ex As Exception
            _ERR = ex.Message
            rResult = False
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Removes every schedule row of one sales number within one trip group and returns how many
    ''' were removed. The log entry, with the fourth numeric flag marking a delete, is written only
    ''' when something was removed.
    ''' </summary>
    Public Function DeleteTripSchedule_TripGroup(ByVal iSalesNo As String, ByVal iGroupCode As String) As Int16
        Try
            SQL = "DELETE FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo) & " AND GroupCode = " & CSQ(iGroupCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of TripSchedule!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes all schedule rows of the sales number across every group and date. Returns the
    ''' affected count, which is 0 when nothing matched.
    ''' </summary>
    Public Function DeleteTripSchedule(ByVal iSalesNo As String) As Int16
        Try
            SQL = "DELETE FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of TripSchedule!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Removes one date's rows for the sales number across all groups. Unlike the single-key
    ''' overload it writes no log entry.
    ''' </summary>
    Public Function DeleteTripSchedule(ByVal iSalesNo As String, ByVal iVisitDate As String) As Int16
        Try
            SQL = "DELETE FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo) & " AND VisitDate = " & CSQ(iVisitDate)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            ' Resets the shared counter so a failed delete reports 0 rows instead of a count left
            ' by an earlier call.
            recordAffect = 0
            MessageBox.Show("Could not delete record out of TripSchedule!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Narrowest delete, keyed on one sales number, group and date. Like the two-key overload it
    ''' writes no log entry.
    ''' </summary>
    Public Function DeleteTripSchedule(ByVal iSalesNo As String, ByVal iGroupCode As String, ByVal iVisitDate As String) As Int16
        Try
            SQL = "DELETE FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo) & " AND GroupCode = " & CSQ(iGroupCode) & " AND VisitDate = " & CSQ(iVisitDate)
            recordAffect = Execute_NonQuery(False)
        Catch ex As Exception
            MessageBox.Show("Could not delete record out of TripSchedule!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Lists each distinct visit date of a sales number once, in descending VisitDate order,
    ''' together with a dd/mm/yyyy display column. An empty iGroupCode leaves the group filter off,
    ''' so all groups are searched.
    ''' </summary>
    Public Function GetVisitDate(ByVal iSalesNo As String, Optional ByVal iGroupCode As String = "") As DataTable
        Try
            SQL = " SELECT VisitDate"
            ' MySQL joins strings with concat while the other driver joins them with +, so the
            ' same slice is written twice. For a stored value shaped yyyy-mm-dd, positions 9-10
            ' give dd, 6-7 give mm and 1-4 give yyyy, which produces dd/mm/yyyy.
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " ,concat(substring(VisitDate,9,2) ,'/' , substring(VisitDate,6,2) ,'/', substring(VisitDate,1,4)) AS VisitDateDisplay"
                Case Else
                    SQL &= ",(substring(VisitDate,9,2) +'/' + substring(VisitDate,6,2) +'/'+ substring(VisitDate,1,4)) As VisitDateDisplay"
            End Select
            SQL &= " FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo)
            ' Passing Nothing instead of the default empty string makes .Length throw. That lands
            ' in the Catch, which shows the dialog and returns Nothing.
            If iGroupCode.Length > 0 Then
                SQL = SQL & " AND GroupCode =" & CSQ(iGroupCode)
            End If
            ' GROUP BY collapses rows from different groups that share a date into one, so each
            ' date appears once.
            SQL &= " GROUP BY VisitDate ORDER BY VisitDate DESC"
            Dim dt As New DataTable("TripSchedule")
            Fill_DataTable(dt, "TripSchedule")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the raw rows of one sales number ordered by group, then date, with no display
    ''' column. On failure it shows a dialog and returns Nothing.
    ''' </summary>
    Public Function GetTripSchedule(ByVal iSalesNo As String) As DataTable
        Try
            SQL = "SELECT SalesNo, GroupCode , VisitDate FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo) & " ORDER BY GroupCode, VisitDate"
            Dim dt As New DataTable("TripSchedule")
            Fill_DataTable(dt, "TripSchedule")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Function GetTripSchedule(ByVal iSalesNo As String, ByVal iGroupCode As String) As DataTable
        Try
            ' Outside MySQL, CONVERT style 103 gives dd/mm/yyyy. The CAST to DATETIME needs every matched
            ' VisitDate to parse as a date; otherwise the whole query fails, a dialog shows and
            ' Nothing is returned.
            SQL = "SELECT SalesNo, GroupCode , VisitDate"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= ", concat(substring(VisitDate,9,2) ,'/' , substring(VisitDate,6,2) ,'/', substring(VisitDate,1,4)) AS VisitDateDisplay"
                Case Else
                    SQL &= ", CONVERT(VARCHAR(10), CAST(VisitDate AS DATETIME), 103) As VisitDateDisplay"
            End Select
            SQL &= " FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo) & " AND GroupCode = " & CSQ(iGroupCode) & " ORDER BY VisitDate"
            Dim dt As New DataTable("TripSchedule")
            Fill_DataTable(dt, "TripSchedule")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns all groups scheduled on one exact date. The match is plain equality with VisitDate,
    ''' so the argument must be written in the same form as the stored values.
    ''' </summary>
    Public Function GetTripScheduleByVisitDate(ByVal iSalesNo As String, ByVal iVisitDate As String) As DataTable
        Try
            SQL = "SELECT SalesNo, GroupCode, VisitDate FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo) & " AND VisitDate = " & CSQ(iVisitDate) & " ORDER BY GroupCode"
            Dim dt As New DataTable("TripSchedule")
            Fill_DataTable(dt, "TripSchedule")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds GroupName from TripGroup. The inner join drops schedule rows whose GroupCode has no
    ''' TripGroup row.
    ''' </summary>
    Public Function GetTripScheduleBySalesNo(ByVal iSalesNo As String) As DataTable
        Try
            SQL = "SELECT s.SalesNo, s.GroupCode, g.GroupName, s.VisitDate FROM TripSchedule s " & _
                 "INNER JOIN TripGroup g " & _
                 "ON s.GroupCode = g.GroupCode " & _
                 "WHERE s.SalesNo = " & CSQ(iSalesNo) & " ORDER BY s.GroupCode, s.VisitDate"
            Dim dt As New DataTable("TripSchedule")
            Fill_DataTable(dt, "TripSchedule")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Yields one row per trip group in which the sales number has any schedule, with the group's
    ''' name. The GROUP BY folds the individual dates away.
    ''' </summary>
    Public Function GetTripScheduleBySalesNo_GroupBy_TripGroup(ByVal iSalesNo As String) As DataTable
        Try
            SQL = "SELECT s.SalesNo, s.GroupCode, g.GroupName FROM TripSchedule s " & _
                 "INNER JOIN TripGroup g " & _
                 "ON s.GroupCode = g.GroupCode " & _
                 "WHERE s.SalesNo = " & CSQ(iSalesNo) & " Group by s.SalesNo, s.GroupCode, g.GroupName" & _
                 " ORDER BY s.GroupCode"
            Dim dt As New DataTable("TripSchedule")
            Fill_DataTable(dt, "TripSchedule")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns every dated row with its group name and display date, sorted by date. Rows whose
    ''' VisitDate holds the literal 'NONE' are excluded, and the result table is named
    ''' TripSchedule_Date rather than TripSchedule.
    ''' </summary>
    Public Function GetTripSchedule_GroupBy_Date(ByVal iSalesNo As String) As DataTable
        Try
            SQL = "SELECT s.SalesNo, s.GroupCode, g.GroupName, s.VisitDate "
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " ,concat(substring(VisitDate,9,2) ,'/' , substring(VisitDate,6,2) ,'/', substring(VisitDate,1,4)) AS VisitDateDisplay"
                Case Else
                    SQL &= ",(substring(VisitDate,9,2) +'/' + substring(VisitDate,6,2) +'/'+ substring(VisitDate,1,4)) As VisitDateDisplay"
            End Select
            SQL &= " FROM TripSchedule s " & _
                  " INNER JOIN TripGroup g" & _
                  " ON s.GroupCode = g.GroupCode" & _
                  " WHERE SalesNo = " & CSQ(iSalesNo) & _
                  " AND VisitDate <> 'NONE' " & _
                  " ORDER BY VisitDate"
            Dim dt As New DataTable("TripSchedule_Date")
            Fill_DataTable(dt, "TripSchedule_Date")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' BETWEEN includes both bounds. Rows are ordered by GroupCode only, so dates within one group
    ''' arrive in no guaranteed order.
    ''' </summary>
    Public Function GetTripScheduleLongTime(ByVal iSalesNo As String, ByVal iStartVisitDate As String, ByVal iEndVisitDate As String) As DataTable
        Try
            SQL = "SELECT SalesNo, GroupCode, VisitDate FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo) & " AND (VisitDate Between " & CSQ(iStartVisitDate) & " AND " & CSQ(iEndVisitDate) & ") ORDER BY GroupCode"
            Dim dt As New DataTable("TripSchedule")
            Fill_DataTable(dt, "TripSchedule")
            Return dt
        Catch ex As Exception
            MessageBox.Show("Could not read TripSchedule data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns True when at least one row matches all three keys. A query failure also returns
    ''' False with no dialog, so a database error looks the same as an absent row.
    ''' </summary>
    Public Function IsExistTripSchedule(ByVal iSalesNo As String, ByVal iGroupCode As String, ByVal iVisitDate As String) As Boolean
        Try
            SQL = "SELECT * FROM TripSchedule WHERE SalesNo = " & CSQ(iSalesNo) & " AND GroupCode = " & CSQ(iGroupCode) & " AND VisitDate = " & CSQ(iVisitDate)
            Dim dt As New DataTable("TripSchedule")
            Fill_DataTable(dt, "TripSchedule")
            If dt.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Refreshes last_modified on every member row of the group, using Now() for MySQL and
    ''' GETDATE() otherwise. False means no row matched or the update failed; a successful update is
    ''' logged with the third numeric flag.
    ''' </summary>
    Friend Function Update_TripGroupMember_last_modified(ByVal xGroupCode As String) As Boolean
        Try
            SQL = " UPDATE TripGroupMember SET"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " last_modified = Now()"
                Case Else
                    SQL &= " last_modified = GETDATE()"
            End Select
            SQL &= " WHERE GroupCode = " & CSQ(xGroupCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                rResult = True
                Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message(), "Update_TripGroupMember_last_modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Same pattern applied to the TripGroup rows carrying this group code.
    ''' </summary>
    Friend Function Update_TripGroup_last_modified(ByVal xGroupCode As String) As Boolean
        Try
            SQL = " UPDATE TripGroup SET"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " last_modified = Now()"
                Case Else
                    SQL &= " last_modified = GETDATE()"
            End Select
            SQL &= " WHERE GroupCode = " & CSQ(xGroupCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                rResult = True
                Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message(), "Update_TripGroup_last_modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Same pattern for TripSchedule: it refreshes every schedule row with this group code,
    ''' whatever its sales number.
    ''' </summary>
    Friend Function Update_TripSchedule_last_modified(ByVal xGroupCode As String) As Boolean
        Try
            SQL = " UPDATE TripSchedule SET"
            Select Case LANRERO.DB_DRIVER
                Case "MySQL ODBC"
                    SQL &= " last_modified = Now()"
                Case Else
                    SQL &= " last_modified = GETDATE()"
            End Select
            SQL &= " WHERE GroupCode = " & CSQ(xGroupCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect >= 1 Then
                rResult = True
                Save_Log(LANRERO.CurrentTask, "", SQL, 0, 0, 1, 0, 0)
            Else
                rResult = False
            End If
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message(), "Update_TripSchedule_last_modified", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    ''' <summary>
    ''' Fills table TripSchedule of the caller's DataSet with one row per group the sales number
    ''' uses, plus that group's schedule row count. The count column has no alias, so its column
    ''' name is chosen by the database. Returns what Fill_DataSet reports, or False on an exception.
    ''' </summary>
    Friend Function Select_TripSchedule(ByRef dsData As DataSet, ByVal xSalesNo As String) As Boolean
        Try
            SQL = " SELECT distinct SalesNo, GroupCode, count(*)  FROM TripSchedule WHERE SalesNo = " & CSQ(xSalesNo) & " GROUP BY SalesNo, GroupCode ORDER BY SalesNo, GroupCode"
            rResult = Fill_DataSet(dsData, "TripSchedule")
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message(), "Select_TripSchedule", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

    Friend Function Select_VisitDate(ByRef dsData As DataSet, ByVal xSalesNo As String, ByVal xTripGroupCode As String) As Boolean
        Try
            SQL = "  "
            rResult = Fill_DataSet(dsData, "VisitDate")
        Catch ex As Exception
            rResult = False
            MessageBox.Show(ex.Message(), "Select_VisitDate", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return rResult
    End Function

End Class
