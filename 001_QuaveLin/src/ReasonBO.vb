''' <summary>
''' Keeps a cached "Reason" table keyed on ReasonCode in step with the database. One set of
''' overloads covers all reasons; a typed set takes a reason type. Each GetReasonData overload sets
''' the primary key that the delete and update overloads use with Rows.Find. Each ReasonEntry opens
''' the edit dialog and, on OK, calls the UpdateDataset overload of the same form, so typed entries
''' are refreshed through the typed query. FilterData changes only the default view.
''' </summary>
Public Class ReasonBO
    Private ds As New DataSet
    Private ReasonObj As New Reason

    Public Function GetReasonData() As DataSet
        Dim key(1) As DataColumn
        ' The untyped load replaces the shared DataSet with a new one from GetReasonAll.
        ds = ReasonObj.GetReasonAll
        key(0) = ds.Tables("Reason").Columns("ReasonCode")
        ds.Tables("Reason").PrimaryKey = key
        Return ds
    End Function

    Public Function GetReasonData(ByVal xReasonType As String) As DataSet
        Dim key(1) As DataColumn

        ' The typed load fills the shared DataSet in place with reasons of the given type.
        ReasonObj.Select_Reason_ListView(ds, xReasonType)

        key(0) = ds.Tables("Reason").Columns("ReasonCode")
        ds.Tables("Reason").PrimaryKey = key
        Return ds
    End Function

    Public Sub DeleteReasonData(ByRef dsRef As DataSet, ByVal xReasonCode As String)
        Dim i As Integer = ReasonObj.DeleteReason(xReasonCode)
        ' The untyped delete drops the cached row only for a result above zero.
        If i > 0 Then
            dsRef.Tables("Reason").Rows.Find(xReasonCode).Delete()
        End If
    End Sub

    Public Sub DeleteReasonData(ByRef dsRef As DataSet, ByVal xReasonType As String, ByVal xReasonCode As String)
        Dim i As Integer = ReasonObj.Delete_Reason(xReasonType, xReasonCode)
        ' The typed delete treats any nonzero result as success, so a negative result also removes
        ' the cached row.
        If i <> 0 Then
            dsRef.Tables("Reason").Rows.Find(xReasonCode).Delete()
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iReasonCode As String, _
                         ByVal NewRecord As Boolean) As Boolean

        Dim dsTx As New DataSet
        Dim drTmp As DataRow
        Dim drTx As DataRow
        Dim retValue As Boolean = True

        ' This looks the code up across all reasons; the typed overload below looks it up within
        ' one type instead.
        dsTx = ReasonObj.GetReasonByCode(iReasonCode)
        If dsTx.Tables(0).Rows.Count > 0 Then    'Found
            Try
                drTmp = dsTx.Tables(0).Rows(0)       'Get first row
                If NewRecord Then
                    drTx = dsRef.Tables("Reason").NewRow
                    drTx("ReasonCode") = drTmp("ReasonCode")
                    drTx("ReasonDesc") = drTmp("ReasonDesc")
                    dsRef.Tables("Reason").Rows.Add(drTx)
                Else
                    drTx = dsRef.Tables("Reason").Rows.Find(iReasonCode)
                    drTx("ReasonCode") = drTmp("ReasonCode")
                    drTx("ReasonDesc") = drTmp("ReasonDesc")
                End If
            Catch ex As Exception
                retValue = False
                MessageBox.Show("Could not update reason row!" + _
                    ControlChars.NewLine + ex.Message, _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            retValue = False
        End If
        Return retValue

    End Function 'UpdateDataset

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal xReasonType As String, ByVal iReasonCode As String, _
                        ByVal NewRecord As Boolean) As Boolean

        Dim dsTx As New DataSet
        Dim drTmp As DataRow
        Dim drTx As DataRow
        Dim retValue As Boolean = True

        ' In both overloads only ReasonCode and ReasonDesc are copied into the cache; the type is
        ' not written into the row.
        ReasonObj.Select_Reason_ListView(dsTx, xReasonType, iReasonCode)

        If dsTx.Tables(0).Rows.Count > 0 Then    'Found
            Try
                drTmp = dsTx.Tables(0).Rows(0)       'Get first row
                If NewRecord Then
                    drTx = dsRef.Tables("Reason").NewRow
                    drTx("ReasonCode") = drTmp("ReasonCode")
                    drTx("ReasonDesc") = drTmp("ReasonDesc")
                    dsRef.Tables("Reason").Rows.Add(drTx)
                Else
                    drTx = dsRef.Tables("Reason").Rows.Find(iReasonCode)
                    drTx("ReasonCode") = drTmp("ReasonCode")
                    drTx("ReasonDesc") = drTmp("ReasonDesc")
                End If
            Catch ex As Exception
                retValue = False
                MessageBox.Show("Could not update reason row!" + _
                    ControlChars.NewLine + ex.Message, _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            retValue = False
        End If
        Return retValue

    End Function

    Public Sub ReasonEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)

        Dim frmRef As New frmEntryReason

        frmRef.NewRow = NewRecord
        frmRef.ReasonCode = RefCode

        If frmRef.ShowDialog() = DialogResult.OK Then
            RefCode = frmRef.ReasonCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        frmRef.Dispose()
        frmRef.Close()

    End Sub

    Public Sub ReasonEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByVal ReasonType As String)

        Dim frmRef As New frmEntryReason

        ' The type is set on the dialog before it is shown, and the same type selects the typed
        ' UpdateDataset on OK.
        frmRef.ReasonType = ReasonType
        frmRef.NewRow = NewRecord
        frmRef.ReasonCode = RefCode

        If frmRef.ShowDialog() = DialogResult.OK Then
            RefCode = frmRef.ReasonCode
            UpdateDataset(dsRef, ReasonType, RefCode, NewRecord)
        End If
        frmRef.Dispose()
        frmRef.Close()

    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim safeKeyword As String = EscapeLikeValue(Keyword)

        ' For keyword R the view shows codes starting with R. If none do, it shows descriptions
        ' containing R instead.
        dsRef.Tables("Reason").DefaultView.RowFilter = "ReasonCode Like '" & safeKeyword & "*'"
        If dsRef.Tables("Reason").DefaultView.Count = 0 Then
            dsRef.Tables("Reason").DefaultView.RowFilter = "ReasonDesc Like '*" & safeKeyword & "*'"
        End If

    End Sub

End Class
