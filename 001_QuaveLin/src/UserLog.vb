Option Explicit On

''' <summary>
''' Data-access class for the UserLOG table. Each method builds one SQL statement as text in SQL and
''' then runs it through Execute_NonQuery or Fill_DataSet, which take no statement argument, so the
''' statement has to be assigned just before each call.
''' </summary>
Public Class UserLog
    Inherits Database
    ''' <summary>
    ''' Private alias for sSqlCmdText. Every method below writes its whole statement here, replacing
    ''' the previous one.
    ''' </summary>
    Private Property SQL() As String
        Get
            Return sSqlCmdText
        End Get
        Set(ByVal value As String)
            sSqlCmdText = value
        End Set
    End Property

#Region " USERLOG STRUCTURE "
    ''' <summary>
    ''' One row of UserLOG as passed to Save_UserLog. The Short flags go into the statement as their
    ''' numeric text, so Viewed = 1 becomes "Viewed = 1".
    ''' </summary>
    Public Structure UserLogRecord
        ''' <summary>
        ''' Chooses the branch in Save_UserLog: True updates the row keyed by UserID and Seq, and
        ''' False inserts a new row.
        ''' </summary>
        Friend IsRecord As Boolean
        ''' <summary>
        ''' Used only as the UPDATE key. The INSERT column list leaves Seq out, so this value is
        ''' ignored when adding a row.
        ''' </summary>
        Friend Seq As Integer
        Friend UserID As String
        Friend LogDate, LogTime, ScreenName, MainMenu, TaskID As String
        Friend ChangeData, CmdText As String
        Friend Viewed, Created As Short
        Friend Modified, Deleted As Short
        Friend Approved As Short
        Friend Status As String
    End Structure
#End Region

    Private _ERR As String
    Private _Seq As Integer

    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    Friend Property Seq() As Integer
        Get
            Return _Seq
        End Get
        Set(ByVal Value As Integer)
            _Seq = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the statement reports at least one affected row. An UPDATE whose
    ''' UserID and Seq match nothing yields 0 and returns False; it does not fall back to an insert.
    ''' </summary>
    Friend Function Save_UserLog(ByVal rUserLog As UserLogRecord) As Boolean
        Try
            If rUserLog.IsRecord = True Then
                ' The stored UserID is right-trimmed and the argument is trimmed on both sides, so
                ' " ABC " is sent as "ABC" and still matches a stored "ABC  ". UserID is not in
                ' the SET list, so an update never changes it.
                SQL = " UPDATE UserLOG SET " & _
                      "LogDate = " & CSQ(rUserLog.LogDate) & "," & _
                      "LogTime = " & CSQ(rUserLog.LogTime) & "," & _
                      "MainMenu = " & CSQ(rUserLog.MainMenu) & "," & _
                      "TaskID = " & CSQ(rUserLog.TaskID) & "," & _
                      "ScreenName = " & CSQ(rUserLog.ScreenName) & "," & _
                      "ChangeData = " & CSQ(rUserLog.ChangeData) & "," & _
                      "CmdText = " & CSQ(rUserLog.CmdText) & "," & _
                      "Viewed = " & rUserLog.Viewed & "," & _
                      "Created = " & rUserLog.Created & "," & _
                      "Modified = " & rUserLog.Modified & "," & _
                      "Deleted = " & rUserLog.Deleted & "," & _
                      "Approved = " & rUserLog.Approved & "," & _
                      "Status = " & CSQ(rUserLog.Status) & _
                      " WHERE RTRIM(UserID) = " & CSQ(rUserLog.UserID.Trim()) & _
                      " AND Seq = " & rUserLog.Seq
            Else
                SQL = " INSERT INTO UserLOG(" & _
                      "UserID," & _
                      "LogDate," & _
                      "LogTime," & _
                      "MainMenu," & _
                      "TaskID," & _
                      "ScreenName," & _
                      "ChangeData," & _
                      "CmdText," & _
                      "Viewed," & _
                      "Created," & _
                      "Modified," & _
                      "Deleted," & _
                      "Approved," & _
                      "Status" & _
                      ") VALUES( " & _
                        CSQ(rUserLog.UserID.Trim()) & "," & _
                        CSQ(rUserLog.LogDate) & "," & _
                        CSQ(rUserLog.LogTime) & "," & _
                        CSQ(rUserLog.MainMenu) & "," & _
                        CSQ(rUserLog.TaskID) & "," & _
                        CSQ(rUserLog.ScreenName) & "," & _
                        CSQ(rUserLog.ChangeData) & "," & _
                        CSQ(rUserLog.CmdText) & "," & _
                        rUserLog.Viewed & "," & _
                        rUserLog.Created & "," & _
                        rUserLog.Modified & "," & _
                        rUserLog.Deleted & "," & _
                        rUserLog.Approved & "," & _
                        CSQ(rUserLog.Status) & _
                        ")"
            End If

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure, including a Nothing UserID reaching .Trim(), shows the message in a
            ' dialog and returns False, so callers see only the Boolean.
            MessageBox.Show(ex.Message(), "Save_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes every log row of one user. Returns True when at least one row was deleted, and False
    ''' when the user had none or the statement failed.
    ''' </summary>
    Friend Function Delete_UserLog(ByVal iUserID As String) As Boolean
        Try

            SQL = "DELETE FROM UserLOG WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim())

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Delete_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes rows by LogDate range, with both ends inclusive. LogDate is compared as text, so the
    ''' bounds select correctly only when written in the same format as the stored values, such as
    ''' year/month/day, where later days sort after earlier ones.
    ''' </summary>
    Friend Function Delete_UserLog(ByVal iFromLogDate As String, ByVal iToLogDate As String) As Boolean
        Try

            SQL = "DELETE FROM UserLOG WHERE LogDate BETWEEN " & CSQ(iFromLogDate) & " AND " & CSQ(iToLogDate)

            recordAffect = Execute_NonQuery(False)

            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Delete_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the "UserLog" table of dsData with all logs except those of one fixed excluded user
    ''' ID, ordered by Seq first. Unlike the other selects, it does not check DB_DRIVER and always
    ''' uses the CONVERT form for LogDateTime.
    ''' </summary>
    Friend Function Select_UserLog(ByRef dsData As DataSet) As DataSet
        Try
            ' Style 103 renders LogDate as day/month/year, and LogTime is appended after a space
            ' to give LogDateTime.
            SQL = " SELECT Seq,UserID,LogDate,LogTime,MainMenu,TaskID,ScreenName" & _
                    " ,ChangeData,CmdText,Viewed,Created,Modified,Deleted,Approved,Status" & _
                        " ,(CONVERT(VARCHAR(10),CAST(LogDate AS DATETIME), 103)+' '+LogTime) AS LogDateTime" & _
                    " FROM UserLOG" & _
                    " WHERE UserID NOT IN ('melvero')" & _
                    " ORDER BY Seq,UserID,LogDate,LogTime"

            Fill_DataSet(dsData, "UserLog")

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Select_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The same DataSet that was passed in is returned, even after the error dialog, so the
        ' return value does not signal failure.
        Return dsData
    End Function

    Friend Function Select_UserLog(ByRef dsData As DataSet, ByVal iUserID As String) As DataSet
        Try
            SQL = " SELECT Seq,UserID,LogDate,LogTime,MainMenu,TaskID,ScreenName" & _
                    " ,ChangeData,CmdText,Viewed,Created,Modified,Deleted,Approved,Status"
            ' The MySQL branch parses LogDate as year/month/day and renders it as day, abbreviated
            ' month name and year. The other branch gives day/month/year, so LogDateTime text
            ' differs by driver.
            If DB_DRIVER = "MySQL ODBC" Then
                SQL &= " , concat(date_format(STR_TO_DATE(LogDate,'%Y/%m/%d'),'%d %b %Y') , ' ' , LogTime) AS LogDateTime"
            Else
                SQL &= " ,(CONVERT(VARCHAR(10),CAST(LogDate AS DATETIME), 103)+' '+LogTime) AS LogDateTime"
            End If
            ' The user filter trims in the same way as Save_UserLog, so padded IDs still match.
            SQL &= " FROM UserLOG" & _
                    " WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim()) & _
                    " AND UserID NOT IN ('melvero')" & _
                    " ORDER BY Seq,UserID,LogDate,LogTime"

            Fill_DataSet(dsData, "UserLog")

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Select_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Selects one user's rows within a LogDate range. The text-comparison rule described for the
    ''' range form of Delete_UserLog applies to iFromLogDate and iToLogDate.
    ''' </summary>
    Friend Function Select_UserLog_View(ByRef dsData As DataSet, ByVal iUserID As String, ByVal iFromLogDate As String, ByVal iToLogDate As String) As DataSet
        Try
            SQL = " SELECT UL.UserID"
            If DB_DRIVER = "MySQL ODBC" Then
                SQL &= " , concat(date_format(STR_TO_DATE(UL.LogDate,'%Y/%m/%d'),'%d %b %Y') , ' ' , LogTime) AS LogDateTime"
            Else
                SQL &= " ,(CONVERT(VARCHAR(10),CAST(UL.LogDate AS DATETIME), 103)+' '+LogTime) AS LogDateTime"
            End If
            ' The LEFT OUTER JOIN keeps log rows whose UserID has no UserAccount row, and their
            ' UserName comes back NULL. The join compares UserID without trimming, unlike the
            ' WHERE filter.
            SQL &= " ,UL.MainMenu,UL.ScreenName" & _
                    " ,UL.Viewed,UL.Created,UL.Modified,UL.Deleted,UL.Approved,UL.Status" & _
                    " ,UA.UserName" & _
                    " ,UL.ChangeData,UL.CmdText" & _
                    " FROM UserLOG UL LEFT OUTER JOIN UserAccount UA ON UL.UserID = UA.UserID" & _
                    " WHERE RTRIM(UL.UserID) = " & CSQ(iUserID.Trim()) & _
                    " AND UL.LogDate BETWEEN " & CSQ(iFromLogDate) & " AND " & CSQ(iToLogDate) & _
                    " AND UL.UserID NOT IN ('melvero')" & _
                    " ORDER BY UL.Seq,UL.UserID,UL.LogDate,UL.LogTime"

            Fill_DataSet(dsData, "UserLog")

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Select_UserLog_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

    ''' <summary>
    ''' Same as the view above but for all users in the date range, still leaving out the one
    ''' excluded user ID.
    ''' </summary>
    Friend Function Select_UserLog_View(ByRef dsData As DataSet, ByVal iFromLogDate As String, ByVal iToLogDate As String) As DataSet
        Try
            SQL = " SELECT UL.UserID"
            If DB_DRIVER = "MySQL ODBC" Then
                SQL &= " , concat(date_format(STR_TO_DATE(UL.LogDate,'%Y/%m/%d'),'%d %b %Y') , ' ' , LogTime) AS LogDateTime"
            Else
                SQL &= " ,(CONVERT(VARCHAR(10),CAST(UL.LogDate AS DATETIME), 103)+' '+LogTime) AS LogDateTime"
            End If
            SQL &= " ,UL.MainMenu,UL.ScreenName" & _
                    " ,UL.Viewed,UL.Created,UL.Modified,UL.Deleted,UL.Approved,UL.Status" & _
                    " ,UA.UserName" & _
                    " ,UL.ChangeData,UL.CmdText" & _
                    " FROM UserLOG UL LEFT OUTER JOIN UserAccount UA ON UL.UserID = UA.UserID" & _
                    " WHERE UL.LogDate BETWEEN " & CSQ(iFromLogDate) & " AND " & CSQ(iToLogDate) & _
                    " AND UL.UserID NOT IN ('melvero')" & _
                    " ORDER BY UL.Seq,UL.UserID,UL.LogDate,UL.LogTime"

            ' Rows land in the "UserLog" table of dsData, the table name that every select here
            ' uses.
            Fill_DataSet(dsData, "UserLog")

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Select_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dsData
    End Function

End Class
