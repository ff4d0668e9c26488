''' <summary>
''' Keeps a local Reward table in step with the database. GetRewardData fills it and keys it on
''' RewardCode, which the Rows.Find calls in DeleteRewardData and UpdateDataset need, so it must run
''' first. RewardEntry shows the entry dialog, and after OK, UpdateDataset re-reads the saved record
''' and adds or overwrites the matching local row. FilterData narrows the table's DefaultView.
''' </summary>
Public Class RewardBO
    Private ds As New DataSet
    Dim RewardObj As New Reward
    Public Function GetRewardData() As DataSet
        RewardObj.Select_Reward(ds)
        Dim PK(1) As DataColumn
        PK(0) = ds.Tables("Reward").Columns("RewardCode")
        ds.Tables("Reward").PrimaryKey = PK
        Return ds
    End Function
    Public Sub DeleteRewardData(ByRef dsRef As DataSet, ByVal iRewardCode As String)
        If RewardObj.Delete_Reward(iRewardCode) Then
            ' The local row is marked deleted only when Delete_Reward reports success; otherwise
            ' the list stays as it was.
            dsRef.Tables("Reward").Rows.Find(iRewardCode).Delete()
        End If

    End Sub
    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iRewardCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim LdsRef As New DataSet
        Dim LdrRef As DataRow
        Dim blnResult As Boolean = True
        ' Reads only the one saved record, so the local row gets the values as stored.
        LdsRef = RewardObj.Select_Reward(LdsRef, iRewardCode)
        If LdsRef.Tables("Reward").Rows.Count > 0 Then
            Try
                LdrRef = LdsRef.Tables("Reward").Rows(0)

                If NewRecord Then
                    Dim drwRef As DataRow
                    drwRef = dsRef.Tables("Reward").NewRow
                    drwRef("RewardCode") = LdrRef("RewardCode")
                    drwRef("RewardName") = LdrRef("RewardName")
                    ' Add follows both copies, so a failed copy leaves the table without a
                    ' half-filled row.
                    dsRef.Tables("Reward").Rows.Add(drwRef)
                Else
                    Dim drwRef As DataRow
                    ' If no row has this code, Find returns Nothing and the assignment below
                    ' throws into the Catch, giving False.
                    drwRef = dsRef.Tables("Reward").Rows.Find(iRewardCode)
                    drwRef("RewardCode") = LdrRef("RewardCode")
                    drwRef("RewardName") = LdrRef("RewardName")
                End If
            Catch ex As Exception
                blnResult = False
                MessageBox.Show("Could not update reward row!" & vbNewLine & ex.Message, _
                 "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            blnResult = False
        End If
        Return blnResult
    End Function
    Public Sub RewardEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim dlg As New frmEntryReward
        dlg.NewRow = NewRecord
        dlg.RewardCode = RefCode
        If dlg.ShowDialog = DialogResult.OK Then
            RefCode = dlg.RewardCode
            Call UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        dlg.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        ' Prefix match on the code first: keyword GI gives RewardCode Like 'GI*'.
        dsRef.Tables("Reward").DefaultView.RowFilter = "RewardCode" & " Like " & "'" & EscapeLikeValue(Keyword) & "*'"
        If dsRef.Tables("Reward").DefaultView.Count = 0 Then
            ' Only with no code match does it try a contains match on the name, RewardName Like
            ' '*GI*'.
            dsRef.Tables("Reward").DefaultView.RowFilter = "RewardName" & " Like " & "'*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub
End Class
