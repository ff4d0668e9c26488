' Manages the cached "ProductGroup" table behind a product group list.
' Select_ProductGroup_ListView fills the shared DataSet and keys it on GroupCode, and the other
' methods rely on that key for Rows.Find. ProductGroup_Entry passes the caller's group permission
' into the edit dialog and, on OK, refreshes the cache through the private
' Update_ProductGroup_Dataset. Delete_ProductGroup_Data refuses groups referenced by salesmen.
' Otherwise it deletes detail and header records inside one transaction before removing the cached
' row. Filter_Data only changes the table's default view.
Imports System.Data
Imports QuaveLin.GroupPermission
Public Class ProductGroupBO

    Private ds As New DataSet
    Private PGObj As New ProductGroup

    Public Function Select_ProductGroup_ListView() As DataSet
        Dim key(1) As DataColumn

        PGObj.Select_ProductGroup_ListView(ds)

        key(0) = ds.Tables("ProductGroup").Columns("GroupCode")
        ds.Tables("ProductGroup").PrimaryKey = key

        Return ds
    End Function

    Public Sub ProductGroup_Entry(ByRef dsRef As DataSet, _
                                   ByVal NewRecord As Boolean, _
                                   ByRef RefCode As String, _
                                   ByVal iGroupPermission As GroupPermissionRecord)


        Dim frmRef As New frmEntryProductGroup

        frmRef.GroupPermission = iGroupPermission

        frmRef.NewRow = NewRecord
        ' RefCode is passed through CV.[String] before reaching the dialog. On OK the dialog's
        ' GroupCode comes back through RefCode, so the caller can locate the new or edited row.
        frmRef.GroupCode = CV.[String](RefCode)

        If frmRef.ShowDialog() = DialogResult.OK Then
            RefCode = frmRef.GroupCode
            Update_ProductGroup_Dataset(dsRef, RefCode, NewRecord)
        End If

        frmRef.Dispose()
        frmRef.Close()

    End Sub

    Private Function Update_ProductGroup_Dataset(ByRef dsRef As DataSet, _
                             ByVal xGroupCode As String, _
                              ByVal NewRecord As Boolean) As Boolean

        Dim dsTx As New DataSet
        Dim drTmp As DataRow
        Dim drTx As DataRow
        Dim keyFind(0) As String
        Dim retValue As Boolean = True

        ' Only the saved group is re-read, into a separate DataSet, so the shared cache changes
        ' only through the copy below.
        PGObj.Select_ProductGroup_ListView(dsTx, xGroupCode)

        If dsTx.Tables(0).Rows.Count > 0 Then    'Found
            Try
                ' Find is given the code inside an array, which matches the overload that takes
                ' key values.
                keyFind(0) = xGroupCode
                drTmp = dsTx.Tables(0).Rows(0)       'Get first row
                If NewRecord Then
                    drTx = dsRef.Tables("ProductGroup").NewRow
                    drTx("GroupCode") = drTmp("GroupCode")
                    drTx("GroupDesc") = drTmp("GroupDesc")
                    dsRef.Tables("ProductGroup").Rows.Add(drTx)
                Else
                    drTx = dsRef.Tables("ProductGroup").Rows.Find(keyFind)
                    drTx("GroupCode") = drTmp("GroupCode")
                    drTx("GroupDesc") = drTmp("GroupDesc")
                End If
            Catch ex As Exception
                retValue = False
                MessageBox.Show(ex.Message, "Update_ProductGroup_Dataset", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            retValue = False
        End If

        Return retValue

    End Function

    Public Sub Delete_ProductGroup_Data(ByRef dsRef As DataSet, ByVal xGroupCode As String)

        Dim retValue As Boolean = True
        Dim msg As String

        ' A True result means the group is still referenced, and deletion stops before any
        ' transaction is started.
        retValue = PGObj.Exist_Salesman(xGroupCode)

        If retValue Then
            msg = "Cannot delete the data because they are used by other functions."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Exist Salesman", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        PGObj.BEGIN_TRANS()
        Try
            ' The header delete runs only when the detail delete reports success, and the commit
            ' runs only when both do. A False at either step skips both the commit and the cache
            ' update.
            retValue = PGObj.Delete_ProductGroupDetail(xGroupCode)
            If retValue Then
                retValue = PGObj.Delete_ProductGroup(xGroupCode)
                If retValue Then
                    PGObj.COMMIT_TRANS()
                End If
            End If

            If retValue Then
                dsRef.Tables("ProductGroup").Rows.Find(xGroupCode).Delete()
            End If

        Catch ex As Exception
            PGObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Delete_ProductGroup_Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' A transaction still open here belongs to a path that did not commit, such as a
            ' delete returning False, so it is rolled back rather than left pending.
            If PGObj.Exist_Transaction Then
                PGObj.ROLLBACK_TRANS()
            End If
        End Try
    End Sub

    Public Sub Filter_Data(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim safeKeyword As String = EscapeLikeValue(Keyword)

        dsRef.Tables("ProductGroup").DefaultView.RowFilter = " GroupCode Like '" & safeKeyword & "*'"
        If dsRef.Tables("ProductGroup").DefaultView.Count = 0 Then
            dsRef.Tables("ProductGroup").DefaultView.RowFilter = " GroupDesc Like '*" & safeKeyword & "*'"
        End If
    End Sub

End Class
