''' <summary>
''' Maintains promotion groups: default group setup, a cached "PromGroup" table keyed on GroupCode,
''' and the dialog, delete and filter operations that keep that cache in step with the database.
''' GetPromGroupData adds the loaded table to the shared DataSet and sets the key that later
''' Rows.Find calls depend on. PromGroupEntry opens the edit dialog and, on OK, UpdateDataset copies
''' the stored record's six columns into the cache. DeletePromGroupData blocks groups used by a
''' promotion, then removes item, unit and group records under a transaction begun on the group
''' object.
''' </summary>
Public Class PromGroupBO

    Private ds As New DataSet
    Private GroupObj As New PromGroup

    ''' <summary>
    ''' Creates the two built-in groups ALL_1 and ALL_2, each only when it is absent. The result
    ''' comes from the last creation attempted, so when both already exist nothing runs and False is
    ''' returned. An exception also yields False after a message is shown.
    ''' </summary>
    Friend Function Create_PromGroup_Default() As Boolean
        Dim rtnValue As Boolean = False
        Try
            If Not GroupObj.Exist_PromGroup("ALL_1") Then
                rtnValue = GroupObj.Create_PromGroup_Default("ALL_1", "Effect with all item (Default Unit)", 1)
            End If

            If Not GroupObj.Exist_PromGroup("ALL_2") Then
                rtnValue = GroupObj.Create_PromGroup_Default("ALL_2", "Effect with all item (Smallest Unit)", 0)
            End If

        Catch ex As Exception
            rtnValue = False
            MessageBox.Show(ex.Message, "Create_PromGroup_Default", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
        Return rtnValue
    End Function

    Public Function GetPromGroupData() As DataSet
        Dim key(1) As DataColumn
        ds.Tables.Add(GroupObj.GetPromGroup())
        key(0) = ds.Tables("PromGroup").Columns("GroupCode")
        ds.Tables("PromGroup").PrimaryKey = key
        Return ds
    End Function

    Public Sub DeletePromGroupData(ByRef dsRef As DataSet, ByVal iGroupCode As String)
        Dim ItemObj As New PromGroupItem
        Dim UnitObj As New UnitOfGroup
        ' A group referenced by a promotion is not deleted, and the check happens before the
        ' transaction opens.
        If GroupObj.Exist_Use_By_Promotion(iGroupCode) Then
            Dim tmpMessage As String = "The Group of Promotion has been used.."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(tmpMessage), "Use PromGroup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        GroupObj.BEGIN_TRANS()
        Try
            ' Items and units for the group are deleted before the group record itself.
            ItemObj.DeletePromGroupItem(iGroupCode)
            UnitObj.DeleteUnit(iGroupCode)
            Dim i As Integer = GroupObj.DeletePromGroup(iGroupCode)
            If i > 0 Then
                dsRef.Tables("PromGroup").Rows.Find(iGroupCode).Delete()
            End If
            ' The commit runs whether or not the group delete affected a row; only the removal of
            ' the cached row depends on that count.
            GroupObj.COMMIT_TRANS()
        Catch ex As Exception
            GroupObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iGroupCode As String, _
                         ByVal NewRecord As Boolean) As Boolean

        Dim dtTemp As New DataTable
        Dim drTmp As DataRow
        Dim drTx As DataRow
        Dim retValue As Boolean = True

        dtTemp = GroupObj.GetPromGroup(iGroupCode)
        If dtTemp.Rows.Count > 0 Then    'Found
            Try
                drTmp = dtTemp.Rows(0)       'Get first row
                If NewRecord Then
                    drTx = dsRef.Tables("PromGroup").NewRow
                    drTx("GroupCode") = drTmp("GroupCode")
                    drTx("GroupDesc") = drTmp("GroupDesc")
                    drTx("MinimumSKU") = drTmp("MinimumSKU")
                    drTx("BigUnit") = drTmp("BigUnit")
                    drTx("EqualPackSize") = drTmp("EqualPackSize")
                    drTx("AllItem") = drTmp("AllItem")
                    dsRef.Tables("PromGroup").Rows.Add(drTx)
                Else
                    ' An edited group must already be in the cache. A missing row makes Find
                    ' return Nothing and the assignments throw, which the catch turns into False.
                    drTx = dsRef.Tables("PromGroup").Rows.Find(iGroupCode)
                    drTx("GroupCode") = drTmp("GroupCode")
                    drTx("GroupDesc") = drTmp("GroupDesc")
                    drTx("MinimumSKU") = drTmp("MinimumSKU")
                    drTx("BigUnit") = drTmp("BigUnit")
                    drTx("EqualPackSize") = drTmp("EqualPackSize")
                    drTx("AllItem") = drTmp("AllItem")
                End If
            Catch ex As Exception
                retValue = False
                MessageBox.Show("Could not update product group row!" + _
                    ControlChars.NewLine + ex.Message, _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            retValue = False
        End If
        Return retValue
    End Function

    Public Sub PromGroupEntry(ByRef dsRef As DataSet, _
                                    ByVal NewRecord As Boolean, _
                                   ByRef RefCode As String)

        Dim frmRef As New frmEntryGroup

        frmRef.NewRow = NewRecord
        frmRef.GroupCode = RefCode

        If frmRef.ShowDialog() = DialogResult.OK Then
            RefCode = frmRef.GroupCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If

        frmRef.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim safeKeyword As String = EscapeLikeValue(Keyword)

        ' For keyword P1 the view first shows codes starting with P1. Only when none do does it
        ' fall back to descriptions containing P1.
        dsRef.Tables("PromGroup").DefaultView.RowFilter = "GroupCode Like '" & safeKeyword & "*'"

        If dsRef.Tables("PromGroup").DefaultView.Count = 0 Then
            dsRef.Tables("PromGroup").DefaultView.RowFilter = "GroupDesc Like '*" & safeKeyword & "*'"
        End If

    End Sub

End Class
