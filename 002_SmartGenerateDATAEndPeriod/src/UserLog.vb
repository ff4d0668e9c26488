''' <summary>
''' Reads and writes rows of the UserLOG table by building SQL text into the inherited cmdText field
''' and then running it through the inherited Execute_NonQuery or Fill_DataSet, so each method must
''' assign cmdText before that call. Save and the two Delete overloads report success as "at least
''' one row affected", and any exception is shown in a message box and turned into False. The Select
''' methods fill the caller's DataSet under the table name "UserLog" and hand back that same DataSet
''' even when the query fails. Each Select leaves out one fixed user ID and orders rows by Seq,
''' UserID, LogDate, LogTime. Where a LogDateTime column is built, the SQL form depends on
''' LANRERO.DB_DRIVER.
''' </summary>
Public Class UserLog
    Inherits Database

    Private _ERR As String
    Private _Seq As Integer

    ''' <summary>
    ''' One UserLOG row in memory. IsRecord chooses UPDATE (True) or INSERT (False) in Save_UserLog,
    ''' and Seq with UserID is the key an UPDATE matches on.
    ''' </summary>
    Structure UserLogRecord
        Friend IsRecord As Boolean
        Friend Seq As Integer
        Friend UserID As String
        Friend LogDate As String
        Friend LogTime As String
        Friend ScreenName As String
        Friend MainMenu As String
        Friend TaskID As String
        Friend ChangeData As String
        Friend CmdText As String
        ''' <summary>
        ''' The five Int16 flags are concatenated into the SQL as bare numbers, with no CSQ, unlike
        ''' the text fields.
        ''' </summary>
        Friend Viewed As Int16
        Friend Created As Int16
        Friend Modified As Int16
        Friend Deleted As Int16
        Friend Approved As Int16
        Friend Status As String
    End Structure

    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

    ''' <summary>
    ''' Save_UserLog reads the record's own Seq, not this property.
    ''' </summary>
    Friend Property Seq() As Integer
        Get
            Return _Seq
        End Get
        Set(ByVal Value As Integer)
            _Seq = Value
        End Set
    End Property

    Friend Function Save_UserLog(ByVal rUserLog As UserLogRecord) As Boolean
        Try

            ' An UPDATE that matches no row makes recordAffect zero, so the method returns False
            ' instead of inserting.
            If rUserLog.IsRecord = True Then
                cmdText = " UPDATE UserLOG SET " _
                        & "LogDate = " & CSQ(rUserLog.LogDate) & "," _
                        & "LogTime = " & CSQ(rUserLog.LogTime) & "," _
                        & "MainMenu = " & CSQ(rUserLog.MainMenu) & "," _
                        & "TaskID = " & CSQ(rUserLog.TaskID) & "," _
                        & "ScreenName = " & CSQ(rUserLog.ScreenName) & "," _
                        & "ChangeData = " & CSQ(rUserLog.ChangeData) & "," _
                        & "CmdText = " & CSQ(rUserLog.CmdText) & "," _
                        & "Viewed = " & rUserLog.Viewed & "," _
                        & "Created = " & rUserLog.Created & "," _
                        & "Modified = " & rUserLog.Modified & "," _
                        & "Deleted = " & rUserLog.Deleted & "," _
                        & "Approved = " & rUserLog.Approved & "," _
                        & "Status = " & CSQ(rUserLog.Status) _
                        & " WHERE RTRIM(UserID) = " & CSQ(rUserLog.UserID.Trim) _
                        & " AND Seq = " & rUserLog.Seq
            Else
                ' Seq is not in the column list, so an inserted row never takes rUserLog.Seq.
                cmdText = " INSERT INTO UserLOG(UserID,LogDate,LogTime,MainMenu,TaskID,ScreenName,ChangeData,CmdText,Viewed,Created,Modified,Deleted,Approved,Status) VALUES( " _
                        & CSQ(rUserLog.UserID.Trim) & "," _
                        & CSQ(rUserLog.LogDate) & "," _
                        & CSQ(rUserLog.LogTime) & "," _
                        & CSQ(rUserLog.MainMenu) & "," _
                        & CSQ(rUserLog.TaskID) & "," _
                        & CSQ(rUserLog.ScreenName) & "," _
                        & CSQ(rUserLog.ChangeData) & "," _
                        & CSQ(rUserLog.CmdText) & "," _
                        & rUserLog.Viewed & "," _
                        & rUserLog.Created & "," _
                        & rUserLog.Modified & "," _
                        & rUserLog.Deleted & "," _
                        & rUserLog.Approved & "," _
                        & CSQ(rUserLog.Status) _
                        & ")"
            End If
            recordAffect = Execute_NonQuery()
            ' Any count above zero counts as success. Zero and negative counts both give False.
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch Exp As Exception
            MessageBox.Show(Exp.Message, "Save_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Friend Function Delete_UserLog(ByVal iUserID As String) As Boolean
        Try
            ' Removes every log row for the user. A user with no rows gives False, which callers
            ' cannot tell apart from an error, because errors also return False.
            cmdText = "DELETE FROM UserLOG WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim())

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch Exp As Exception
            MessageBox.Show(Exp.Message, "Delete_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Friend Function Delete_UserLog(ByVal iFromLogDate As String, ByVal iToLogDate As String) As Boolean
        Try
            ' BETWEEN includes both ends. LogDate is compared as stored, so the range follows text
            ' order. With values in the year/month/day form the MySQL branches parse, text order
            ' matches date order.
            cmdText = "DELETE FROM UserLOG WHERE LogDate BETWEEN " & CSQ(iFromLogDate) & " AND " & CSQ(iToLogDate)

            recordAffect = Execute_NonQuery()
            If recordAffect > 0 Then
                Return True
            Else
                Return False
            End If
        Catch Exp As Exception
            MessageBox.Show(Exp.Message, "Delete_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Friend Function Select_UserLog(ByRef dsData As DataSet) As DataSet
        Try
            cmdText = " SELECT " _
                    & "Seq," _
                    & "UserID," _
                    & "LogDate," _
                    & "LogTime," _
                    & "MainMenu," _
                    & "TaskID," _
                    & "ScreenName " _
                    & ",ChangeData," _
                    & "CmdText," _
                    & "Viewed," _
                    & "Created," _
                    & "Modified," _
                    & "Deleted," _
                    & "Approved," _
                    & "Status " _
                    & ",(CONVERT(VARCHAR(10),CAST(LogDate AS DATETIME), 103)+' '+LogTime) AS LogDateTime" _
                    & " FROM UserLOG WHERE UserID NOT IN ('melvero') ORDER BY Seq,UserID,LogDate,LogTime"

            Fill_DataSet(dsData, "UserLog")
        Catch Exp As Exception
            MessageBox.Show(Exp.Message, "Select_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' dsData is returned even after a caught exception, so a failed query leaves the DataSet
        ' as the caller passed it in.
        Return dsData
    End Function

    Friend Function Select_UserLog(ByRef dsData As DataSet, ByVal iUserID As String) As DataSet
        Try
            cmdText = " SELECT " _
                    & "Seq," _
                    & "UserID," _
                    & "LogDate," _
                    & "LogTime," _
                    & "MainMenu," _
                    & "TaskID," _
                    & "ScreenName " _
                    & ",ChangeData," _
                    & "CmdText," _
                    & "Viewed," _
                    & "Created," _
                    & "Modified," _
                    & "Deleted," _
                    & "Approved," _
                    & "Status"
            ' The driver string must match exactly. Any other value falls to the CONVERT/CAST
            ' form.
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                ' STR_TO_DATE expects LogDate as year/month/day with slashes, and date_format
                ' writes it back as day/month/year, matching the other branch's output.
                cmdText &= " ,concat(date_format(STR_TO_DATE(LogDate,'%Y/%m/%d'),'%d/%m/%Y') , ' ' , LogTime) AS LogDateTime"
            Else
                cmdText &= " ,(CONVERT(VARCHAR(10),CAST(LogDate AS DATETIME), 103)+' '+LogTime) AS LogDateTime"
            End If
            ' The user ID is trimmed here as in Delete_UserLog, so trailing spaces on either side
            ' do not affect the match.
            cmdText &= " FROM UserLOG WHERE RTRIM(UserID) = " & CSQ(iUserID.Trim) & " AND UserID NOT IN ('melvero') ORDER BY Seq,UserID,LogDate,LogTime"

            Fill_DataSet(dsData, "UserLog")
        Catch Exp As Exception
            MessageBox.Show(Exp.Message, "Select_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same columns as the plain select, except Seq and TaskID are left out and UserName is added
    ''' from UserAccount. The rows are limited to one user and an inclusive LogDate range.
    ''' </summary>
    Friend Function Select_UserLog_View(ByRef dsData As DataSet _
                                        , ByVal iUserID As String _
                                        , ByVal iFromLogDate As String _
                                        , ByVal iToLogDate As String) As DataSet
        Try
            cmdText = " SELECT UL.UserID"
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText &= " ,concat(date_format(STR_TO_DATE(UL.LogDate,'%Y/%m/%d'),'%d/%m/%Y') , ' ' , LogTime) AS LogDateTime"
            Else
                cmdText &= " ,(CONVERT(VARCHAR(10),CAST(UL.LogDate AS DATETIME), 103)+' '+LogTime) AS LogDateTime"
            End If
            cmdText &= " ,UL.MainMenu,UL.ScreenName " _
                    & ",UL.Viewed,UL.Created,UL.Modified,UL.Deleted,UL.Approved,UL.Status " _
                    & ",UA.UserName " _
                    & ",UL.ChangeData,UL.CmdText " _
                    & "FROM UserLOG UL LEFT OUTER JOIN UserAccount UA ON UL.UserID = UA.UserID " _
                    & "WHERE RTRIM(UL.UserID) = " & CSQ(iUserID.Trim) _
                    & " AND UL.LogDate BETWEEN " & CSQ(iFromLogDate) & " AND " & CSQ(iToLogDate) _
                    & " AND UL.UserID NOT IN ('melvero') ORDER BY UL.Seq,UL.UserID,UL.LogDate,UL.LogTime"
            Fill_DataSet(dsData, "UserLog")
        Catch Exp As Exception
            MessageBox.Show(Exp.Message, "Select_UserLog_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Same query as the overload above without the user filter, so every user except the excluded
    ''' ID appears within the date range.
    ''' </summary>
    Friend Function Select_UserLog_View(ByRef dsData As DataSet _
                                            , ByVal iFromLogDate As String _
                                            , ByVal iToLogDate As String) As DataSet
        Try
            cmdText = " SELECT UL.UserID"
            If LANRERO.DB_DRIVER = "MySQL ODBC" Then
                cmdText &= " ,concat(date_format(STR_TO_DATE(UL.LogDate,'%Y/%m/%d'),'%d/%m/%Y') , ' ' , LogTime) AS LogDateTime"
            Else
                cmdText &= " ,(CONVERT(VARCHAR(10),CAST(UL.LogDate AS DATETIME), 103)+' '+LogTime) AS LogDateTime"
            End If
            cmdText &= " ,UL.MainMenu,UL.ScreenName " _
                    & ",UL.Viewed,UL.Created,UL.Modified,UL.Deleted,UL.Approved,UL.Status " _
                    & ",UA.UserName " _
                    & ",UL.ChangeData,UL.CmdText " _
                    & "FROM UserLOG UL LEFT OUTER JOIN UserAccount UA ON UL.UserID = UA.UserID " _
                    & "WHERE UL.LogDate BETWEEN " & CSQ(iFromLogDate) & " AND " & CSQ(iToLogDate) _
                    & " AND UL.UserID NOT IN ('melvero') ORDER BY UL.Seq,UL.UserID,UL.LogDate,UL.LogTime"
            Fill_DataSet(dsData, "UserLog")
        Catch Exp As Exception
            ' The message box caption reads "Select_UserLog", not this method's name.
            MessageBox.Show(Exp.Message, "Select_UserLog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    End Class
