''' <summary>
''' The saving side of issue types (IssueType) for frmIssueTypeEntry; the rest of Issue stands in
''' Issue.vb.
''' </summary>
Partial Public Class Issue

    ''' <summary>
    ''' Counts matching rows on the shared command. A failed query also yields False, so this alone
    ''' cannot tell an absent type from a read error.
    ''' </summary>
    Friend Function Exist_IssueType(ByVal iIssueType As String) As Boolean
        Dim bFound As Boolean = False
        Try
            sSqlCmdText = " SELECT COUNT(*) FROM IssueType WHERE IssueType = ?"
            ODBC_Command.Parameters.Clear()
            ODBC_Command.Parameters.AddWithValue("?", iIssueType)
            bFound = Execute_Scalar_Integer(False) > 0
        Catch ex As Exception
            bFound = False
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return bFound
    End Function

    ''' <summary>
    ''' Inserts a new issue type or changes the description of one; True when a row was written.
    ''' </summary>
    Friend Function Save_IssueType(ByVal iIssueType As String, ByVal iIssueTypeDesc As String, ByVal iNewRecord As Boolean) As Boolean
        Try
            ' Parameters left on the shared command by an earlier call are cleared first, because
            ' ODBC binds '?' placeholders by position.
            ODBC_Command.Parameters.Clear()
            If iNewRecord Then
                sSqlCmdText = "INSERT INTO IssueType (IssueType, IssueTypeDesc) VALUES (?, ?)"
                ODBC_Command.Parameters.AddWithValue("?", iIssueType)
                ODBC_Command.Parameters.AddWithValue("?", iIssueTypeDesc)
            Else
                sSqlCmdText = "UPDATE IssueType SET IssueTypeDesc = ? WHERE IssueType = ?"
                ' Here the description is added before the code, matching the order of the
                ' placeholders in the UPDATE.
                ODBC_Command.Parameters.AddWithValue("?", iIssueTypeDesc)
                ODBC_Command.Parameters.AddWithValue("?", iIssueType)
            End If
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                ' Logged only when a row was written. The fifth argument is 1 for an insert and
                ' the sixth is 1 for an update, while the delete methods set the seventh.
                Save_Log(CurrentTask, iIssueType, sSqlCmdText, 0, If(iNewRecord, 1, 0), If(iNewRecord, 0, 1), 0, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not save issue type!" & vbNewLine & ex.Message, "Save_IssueType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return recordAffect > 0
    End Function

End Class
