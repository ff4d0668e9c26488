''' <summary>
''' Sits between the issue-type and issue-master entry screens and the Issue data object. It loads
''' each list into a DataSet with primary keys, deletes rows first in the database and then in the
''' loaded table, opens entry dialogs, and re-reads the saved record to sync the local row. It also
''' filters the table's default view. Both Select methods fill and return the same class-level
''' DataSet. The keys they set are what the later Rows.Find calls depend on, so a Select must run
''' before delete or update.
''' </summary>
Public Class IssueBO

#Region "Class Member Declarations"
    ''' <summary>
    ''' Shared by both Select methods, so issue types and issue masters end up as two tables in one
    ''' DataSet instance.
    ''' </summary>
    Private ds As New DataSet
    Private IssueObj As New Issue
#End Region

#Region "IssueType Functions"
    Public Function Select_IssueType_Data() As DataSet

        IssueObj.Select_IssueType_ListView(ds)
        Dim pk(1) As DataColumn
        pk(0) = ds.Tables("IssueType").Columns("TypeCode")
        ' The key lets Rows.Find look rows up by TypeCode in the delete and update methods below.
        ds.Tables("IssueType").PrimaryKey = pk

        Return ds

    End Function
    Public Sub Delete_IssueType_Data(ByRef dsRef As DataSet, ByVal xIssueType As String)

        ' A type still referenced elsewhere is refused with a warning, and neither the database
        ' nor the table changes.
        If IssueObj.Exist_IssueType_Transaction(xIssueType) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot delete the data because they are used by other functions."), "Exist IssueType", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            If IssueObj.Delete_IssueType(xIssueType) Then
                ' The local row is removed only after the database delete reports success, keeping
                ' the grid in step with the database.
                dsRef.Tables("IssueType").Rows.Find(New String() {xIssueType}).Delete()
            End If
        End If

    End Sub
    Private Function Update_IssueType_Dataset(ByRef dsRef As DataSet, ByVal xIssueType As String, ByVal NewRecord As Boolean) As Boolean

        ' This local DataSet shadows the field, so the single re-read record never lands in the
        ' cached list.
        Dim ds As New DataSet
        Dim dtr As DataRow
        Dim bComplete As Boolean = True

        'GET ISSUETYPE DATA FROM DATABASE
        IssueObj.Select_IssueType_ListView(ds, xIssueType)
        ' If the record is not found in the database, dsRef stays unchanged and the function
        ' returns False.
        If ds.Tables(0).Rows.Count > 0 Then

            Try

                Dim pk(0) As String
                pk(0) = xIssueType
                dtr = ds.Tables(0).Rows(0)

                If NewRecord Then
                    Dim dr As DataRow
                    dr = dsRef.Tables("IssueType").NewRow

                    dr("TypeCode") = dtr("TypeCode")
                    dr("TypeDesc") = dtr("TypeDesc")

                    dsRef.Tables("IssueType").Rows.Add(dr)
                Else
                    Dim dr As DataRow
                    ' Find returns Nothing when the code is not in the loaded table; the failed
                    ' assignment that follows is caught below and reported.
                    dr = dsRef.Tables("IssueType").Rows.Find(pk)

                    dr("TypeCode") = dtr("TypeCode")
                    dr("TypeDesc") = dtr("TypeDesc")
                End If
            Catch ex As Exception
                bComplete = False
                MessageBox.Show("Could not update issue type row!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Else
            bComplete = False
        End If

        Return bComplete

    End Function
    Public Sub IssueType_Entry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)

        Dim msg As New frmIssueTypeEntry
        msg.NewRow = NewRecord
        msg.IssueType = RefCode

        ' Only an OK result syncs. The dialog may change the code, so the new code is handed back
        ' through RefCode and then used for the re-read.
        If msg.ShowDialog() = DialogResult.OK Then
            RefCode = msg.IssueType
            Update_IssueType_Dataset(dsRef, RefCode, NewRecord)
        End If

        msg.Dispose()
        msg.Close()

    End Sub
    Public Sub Filter_IssueType_Data(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim dv As DataView = dsRef.Tables("IssueType").DefaultView
        Dim safeKeyword As String = EscapeLikeValue(Keyword)
        ' Prefix match on the code first; for keyword "AB" the filter becomes TypeCode Like 'AB*',
        ' and only if that shows no rows does it fall back to TypeDesc Like '*AB*'.
        dv.RowFilter = " TypeCode Like '" & safeKeyword & "*'"
        If dv.Count = 0 Then
            dv.RowFilter = " TypeDesc Like '*" & safeKeyword & "*'"
        End If
        dv = Nothing
    End Sub
#End Region

#Region "Issue Functions"
    Public Function Select_IssueMaster_Data() As DataSet

        IssueObj.Select_IssueMaster_ListView(ds)
        Dim pk(1) As DataColumn
        pk(0) = ds.Tables("IssueMaster").Columns("IssueType")
        ' Issue codes are unique only within a type, so the key is the pair (IssueType,
        ' IssueCode).
        pk(1) = ds.Tables("IssueMaster").Columns("IssueCode")
        ds.Tables("IssueMaster").PrimaryKey = pk

        Return ds

    End Function
    Public Sub Delete_IssueMaster_Data(ByRef dsRef As DataSet, ByVal xIssueType As String, ByVal xIssueCode As String)

        ' Unlike issue types, no usage check is made before the database delete.
        If IssueObj.Delete_IssueMaster(xIssueType, xIssueCode) Then
            dsRef.Tables("IssueMaster").Rows.Find(New String() {xIssueType, xIssueCode}).Delete()
        End If

    End Sub
    Private Function Update_IssueMaster_Dataset(ByRef dsRef As DataSet, ByVal xIssueType As String, ByVal xIssueCode As String, ByVal NewRecord As Boolean) As Boolean

        Dim ds As New DataSet
        Dim dtr As DataRow
        Dim bComplete As Boolean = True

        'GET ISSUE DATA FROM DATABASE
        IssueObj.Select_IssueMaster_ListView(ds, xIssueType, xIssueCode)
        If ds.Tables(0).Rows.Count > 0 Then

            Try

                Dim pk(1) As String
                pk(0) = xIssueType
                ' Key values must follow the PrimaryKey column order, type then code, or Find
                ' matches nothing.
                pk(1) = xIssueCode
                dtr = ds.Tables(0).Rows(0)

                If NewRecord Then
                    Dim dr As DataRow
                    dr = dsRef.Tables("IssueMaster").NewRow

                    dr("IssueType") = dtr("IssueType")
                    dr("IssueTypeDesc") = dtr("IssueTypeDesc")
                    dr("IssueCode") = dtr("IssueCode")
                    dr("IssueDesc") = dtr("IssueDesc")

                    dsRef.Tables("IssueMaster").Rows.Add(dr)
                Else
                    Dim dr As DataRow
                    dr = dsRef.Tables("IssueMaster").Rows.Find(pk)

                    dr("IssueType") = dtr("IssueType")
                    dr("IssueTypeDesc") = dtr("IssueTypeDesc")
                    dr("IssueCode") = dtr("IssueCode")
                    dr("IssueDesc") = dtr("IssueDesc")
                End If
            Catch ex As Exception
                bComplete = False
                MessageBox.Show("Could not update issue master row!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Else
            bComplete = False
        End If

        Return bComplete

    End Function
    Public Sub IssueMaster_Entry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByRef RefCode2 As String)

        Dim msg As New frmIssueMasterEntry
        msg.NewRow = NewRecord
        msg.IssueType = RefCode
        msg.IssueCode = RefCode2

        If msg.ShowDialog() = DialogResult.OK Then
            RefCode = msg.IssueType
            RefCode2 = msg.IssueCode
            ' Both parts of the key may be edited in the dialog, so both are returned to the
            ' caller before the row is refreshed.
            Update_IssueMaster_Dataset(dsRef, RefCode, RefCode2, NewRecord)
        End If

        msg.Dispose()
        msg.Close()

    End Sub
    Public Sub Filter_IssueMaster_Data(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim dv As DataView = dsRef.Tables("IssueMaster").DefaultView
        Dim safeKeyword As String = EscapeLikeValue(Keyword)
        dv.RowFilter = " IssueCode Like '" & safeKeyword & "*'"
        If dv.Count = 0 Then
            ' Same fallback as issue types: prefix on IssueCode, then substring on IssueDesc if
            ' nothing matched.
            dv.RowFilter = " IssueDesc Like '*" & safeKeyword & "*'"
        End If
        dv = Nothing
    End Sub
#End Region

End Class
