' Keeps an in-memory Supervisor table in step with the database. GetSupervisorData loads it and
' keys it on SupNo, and the delete, entry and filter methods then work on that DataSet through
' Rows.Find and its default view.
Imports System.Data

Public Class SupervisorBO
    Private ds As New DataSet
    Private SupObj As New Supervisor

    ''' <summary>
    ''' Returns Nothing when the data layer does; the SupNo key lets later Rows.Find calls work.
    ''' </summary>
    Public Function GetSupervisorData() As DataSet
        ds = SupObj.GetSupervisor
        If ds Is Nothing Then Return ds
        Dim PrimaryKeyColumn(1) As DataColumn
        PrimaryKeyColumn(0) = ds.Tables("Supervisor").Columns("SupNo")
        ds.Tables("Supervisor").PrimaryKey = PrimaryKeyColumn
        Return ds
    End Function

    Public Sub DeleteSupervisorData(ByRef dsRef As DataSet, ByVal iSupNo As String)
        ' The local row is removed only when the database delete reports affected rows.
        If SupObj.DeleteSupervisor(iSupNo) > 0 Then
            dsRef.Tables("Supervisor").Rows.Find(iSupNo).Delete()
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iSupNo As String, ByVal NewRecord As Boolean) As Boolean
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim drNew As DataRow
        Dim Status As Boolean = True

        ' Re-reads the saved supervisor; returns False when it is missing or copying fails, such
        ' as an edited SupNo with no local row.
        ds = SupObj.GetSupervisor(iSupNo)
        If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
            Try
                dr = ds.Tables(0).Rows(0)
                If NewRecord Then
                    drNew = dsRef.Tables("Supervisor").NewRow
                    drNew("SupNo") = dr("SupNo")
                    drNew("SupName") = dr("SupName")
                    dsRef.Tables("Supervisor").Rows.Add(drNew)
                Else
                    drNew = dsRef.Tables("Supervisor").Rows.Find(iSupNo)
                    drNew("SupNo") = dr("SupNo")
                    drNew("SupName") = dr("SupName")
                End If
            Catch ex As Exception
                Status = False
                MessageBox.Show("Could not update supervisor row!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            Status = False
        End If

        Return Status
    End Function

    Public Sub SupervisorEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim frm As New frmEntrySupervisor
        frm.NewRow = NewRecord
        frm.SupNo = RefCode
        ' RefCode takes the dialog's SupNo back, so a new record's code reaches the caller; the
        ' form is disposed either way.
        If frm.ShowDialog = DialogResult.OK Then
            RefCode = frm.SupNo
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        frm.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim SafeKeyword As String = EscapeLikeValue(Keyword)
        ' Codes are matched by prefix first, and names containing the keyword are tried only if no
        ' code matches.
        dsRef.Tables("Supervisor").DefaultView.RowFilter = "SupNo Like '" & SafeKeyword & "*'"
        If dsRef.Tables("Supervisor").DefaultView.Count = 0 Then
            dsRef.Tables("Supervisor").DefaultView.RowFilter = "SupName Like '*" & SafeKeyword & "*'"
        End If
    End Sub



End Class
