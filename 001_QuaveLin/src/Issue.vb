''' <summary>
''' Issue types (IssueType) and issue codes (IssueMaster) that salespeople pick when they record a
''' CustomerIssue. Values go to the
''' database as parameters of the shared command.
''' </summary>
Public Class Issue
    Inherits Database

    ''' <summary>
    ''' Carries one issue code from Get_IssueMaster to Save_IssueMaster. IsRecord says whether it
    ''' was read from an existing row, and so decides between UPDATE and INSERT.
    ''' </summary>
    Public Structure IssueMaster
        Public IsRecord As Boolean
        Public IssueType As String
        Public IssueCode As String
        Public IssueDesc As String
    End Structure

#Region "IssueType"
    ''' <summary>
    ''' Fills table IssueType with TypeCode and TypeDesc, all types or the one given.
    ''' </summary>
    Friend Function Select_IssueType_ListView(ByRef dsData As DataSet, Optional ByVal iIssueType As String = Nothing) As DataSet
        Try
            sSqlCmdText = " SELECT IssueType AS TypeCode, IssueTypeDesc AS TypeDesc FROM IssueType"
            ' Nothing reads every type; any other value, even an empty string, adds the filter.
            If iIssueType Is Nothing Then
                Set_Parameters()
            Else
                sSqlCmdText &= " WHERE IssueType = ?"
                Set_Parameters(iIssueType)
            End If
            sSqlCmdText &= " ORDER BY IssueType"
            ' Rows land in a table named IssueType inside the caller's DataSet, which is also
            ' returned.
            Fill_DataSet(dsData, "IssueType")
        Catch ex As Exception
            MessageBox.Show("Could not read issue type data!" & vbNewLine & ex.Message, "Select_IssueType_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' Table IssueType with IssueType and IssueTypeDesc; the first row is the ' #0Select' placeholder.
    ''' </summary>
    Friend Function Select_IssueType_Combo_Select(ByRef dsData As DataSet) As DataSet
        Try
            ' The leading space in ' #0Select' sorts it ahead of codes that start with a letter or
            ' digit, so the ORDER BY over the whole UNION keeps the placeholder first.
            sSqlCmdText = " SELECT ' #0Select' AS IssueType, '== Select Issue Type ==' AS IssueTypeDesc UNION"
            ' String joining differs by driver: MySQL needs CONCAT, and the other branch uses +. A
            ' type A1 with description Damaged shows as 'A1  Damaged'.
            Select Case DB_DRIVER
                Case "MySQL ODBC"
                    sSqlCmdText &= " SELECT IssueType, CONCAT(IssueType,'  ',IssueTypeDesc) AS IssueTypeDesc"
                Case Else   'SQL Server Driver
                    sSqlCmdText &= " SELECT IssueType, (IssueType+'  '+IssueTypeDesc) AS IssueTypeDesc"
            End Select
            sSqlCmdText &= " FROM IssueType ORDER BY IssueType"
            ' No values are passed, since this query has no placeholders.
            Set_Parameters()
            Fill_DataSet(dsData, "IssueType")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_IssueType_Combo_Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' True when an issue code or a customer issue still uses the type.
    ''' </summary>
    Friend Function Exist_IssueType_Transaction(ByVal iIssueType As String) As Boolean
        Dim bFound As Boolean = False
        Try
            ' Both counts are added into one scalar. For example, 2 issue codes and 0 customer
            ' issues give 2, so the type counts as in use.
            sSqlCmdText = " SELECT (SELECT COUNT(*) FROM IssueMaster WHERE IssueType = ?)"
            sSqlCmdText &= " + (SELECT COUNT(*) FROM CustomerIssue WHERE IssueType = ?)"
            ' The code is passed twice because each subquery has its own placeholder.
            Set_Parameters(iIssueType, iIssueType)
            bFound = Execute_Scalar_Integer(False) > 0
        Catch ex As Exception
            bFound = False
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return bFound
    End Function

    ''' <summary>
    ''' Deletes by key only. It does not itself call Exist_IssueType_Transaction, so any in-use
    ''' check has to happen before this call.
    ''' </summary>
    Friend Function Delete_IssueType(ByVal iIssueType As String) As Boolean
        Try
            sSqlCmdText = "DELETE FROM IssueType WHERE IssueType = ?"
            Set_Parameters(iIssueType)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, iIssueType, sSqlCmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not delete issue type!" & vbNewLine & ex.Message, "Delete_IssueType", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        ' recordAffect is a shared field, reset to 0 on error so the result is False.
        Return recordAffect > 0
    End Function
#End Region

#Region "IssueMaster"
    ''' <summary>
    ''' Fills table IssueMaster with IssueType, IssueTypeDesc, IssueCode and IssueDesc, all codes or
    ''' the one of the given type and code.
    ''' </summary>
    Friend Function Select_IssueMaster_ListView(ByRef dsData As DataSet, Optional ByVal iIssueType As String = Nothing, Optional ByVal iIssueCode As String = Nothing) As DataSet
        Try
            sSqlCmdText = " SELECT m.IssueType, t.IssueTypeDesc, m.IssueCode, m.IssueDesc"
            ' LEFT JOIN keeps codes whose type has no IssueType row; their IssueTypeDesc comes
            ' back null.
            sSqlCmdText &= " FROM IssueMaster m LEFT JOIN IssueType t ON t.IssueType = m.IssueType"
            If iIssueType Is Nothing Then
                Set_Parameters()
            Else
                sSqlCmdText &= " WHERE m.IssueType = ? AND m.IssueCode = ?"
                ' A missing code is sent as an empty string, so a type given without a code
                ' matches only rows whose code is empty, not every code of the type.
                Set_Parameters(iIssueType, If(iIssueCode, ""))
            End If
            sSqlCmdText &= " ORDER BY m.IssueType, m.IssueCode"
            Fill_DataSet(dsData, "IssueMaster")
        Catch ex As Exception
            MessageBox.Show("Could not read issue data!" & vbNewLine & ex.Message, "Select_IssueMaster_ListView", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return dsData
    End Function

    ''' <summary>
    ''' When no row matches, IsRecord is False and the key echoes the requested type and code.
    ''' </summary>
    Friend Function Get_IssueMaster(ByRef rIssueMaster As IssueMaster, ByVal iIssueType As String, ByVal iIssueCode As String) As Boolean
        Dim ds As New DataSet
        ' Resets the caller's variable first so no field from an earlier record survives, leaving
        ' IssueDesc Nothing when nothing matches.
        rIssueMaster = New IssueMaster
        ' Nothing is turned into an empty string so the filtered branch is always taken and the
        ' whole table is never read here.
        Select_IssueMaster_ListView(ds, If(iIssueType, ""), If(iIssueCode, ""))
        ' The Contains check covers a read that failed before the table was created; in that case
        ' Select_IssueMaster_ListView has already shown the error.
        If ds.Tables.Contains("IssueMaster") AndAlso ds.Tables("IssueMaster").Rows.Count > 0 Then
            With ds.Tables("IssueMaster").Rows(0)
                rIssueMaster.IsRecord = True
                rIssueMaster.IssueType = CV.String(.Item("IssueType"))
                rIssueMaster.IssueCode = CV.String(.Item("IssueCode"))
                rIssueMaster.IssueDesc = CV.String(.Item("IssueDesc"))
            End With
        Else
            ' IsRecord False makes a later Save_IssueMaster insert the requested key instead of
            ' updating.
            rIssueMaster.IsRecord = False
            rIssueMaster.IssueType = iIssueType
            rIssueMaster.IssueCode = iIssueCode
        End If
        Return rIssueMaster.IsRecord
    End Function

    ''' <summary>
    ''' Updates the description of a record read by Get_IssueMaster (IsRecord), else inserts it.
    ''' </summary>
    Friend Function Save_IssueMaster(ByVal rIssueMaster As IssueMaster) As Boolean
        Try
            With rIssueMaster
                ' Only the description is updated; type and code are the key and stay as read.
                If .IsRecord Then
                    sSqlCmdText = "UPDATE IssueMaster SET IssueDesc = ? WHERE IssueType = ? AND IssueCode = ?"
                    Set_Parameters(.IssueDesc, .IssueType, .IssueCode)
                Else
                    sSqlCmdText = "INSERT INTO IssueMaster(IssueType, IssueCode, IssueDesc) VALUES(?, ?, ?)"
                    ' INSERT binds type, code and description, while the UPDATE above binds
                    ' description first; each follows its own placeholder order.
                    Set_Parameters(.IssueType, .IssueCode, .IssueDesc)
                End If
                recordAffect = Execute_NonQuery(False)
                If recordAffect > 0 Then
                    ' The log key joins type and code with a space, so type A1 and code 05 log as
                    ' 'A1 05'. The insert or update flag follows IsRecord.
                    Save_Log(CurrentTask, .IssueType & " " & .IssueCode, sSqlCmdText, 0, If(.IsRecord, 0, 1), If(.IsRecord, 1, 0), 0, 0)
                End If
            End With
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not save issue data!" & vbNewLine & ex.Message, "Save_IssueMaster", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return recordAffect > 0
    End Function

    Friend Function Delete_IssueMaster(ByVal iIssueType As String, ByVal iIssueCode As String) As Boolean
        Try
            ' Both keys are required; rows of the type with other codes are left alone.
            sSqlCmdText = "DELETE FROM IssueMaster WHERE IssueType = ? AND IssueCode = ?"
            Set_Parameters(iIssueType, iIssueCode)
            recordAffect = Execute_NonQuery(False)
            If recordAffect > 0 Then
                Save_Log(CurrentTask, iIssueType & " " & iIssueCode, sSqlCmdText, 0, 0, 0, 1, 0)
            End If
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not delete issue data!" & vbNewLine & ex.Message, "Delete_IssueMaster", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ODBC_Command.Parameters.Clear()
        End Try
        Return recordAffect > 0
    End Function
#End Region

End Class
