''' <summary>
''' Keeps a cached "Province" table in step with the database for a province list screen.
''' GetProvinceData fills the shared DataSet and keys it on ProvCode, which DeleteProvinceData and
''' UpdateDataset need for Rows.Find. ProvinceEntry shows the edit dialog and, on OK, UpdateDataset
''' re-reads the stored province and adds or overwrites its cached row. FilterData changes only the
''' default view.
''' </summary>
Public Class ProvinceBO

    Private ds As New DataSet
    Private ProvObj As New Province

    Public Function GetProvinceData() As DataSet
        ' A one-element key array makes ProvCode alone the primary key.
        Dim key(0) As DataColumn
        ProvObj.Select_Province_View(ds)
        key(0) = ds.Tables("Province").Columns("ProvCode")
        ds.Tables("Province").PrimaryKey = key
        Return ds
    End Function

    Public Sub DeleteProvinceData(ByRef dsRef As DataSet, ByVal iProvCode As String)
        Dim i As Integer = ProvObj.DeleteProvince(iProvCode)
        ' The cached row is removed only when DeleteProvince returns above 0.
        If i > 0 Then
            dsRef.Tables("Province").Rows.Find(iProvCode).Delete()
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iProvCode As String, _
                         ByVal NewRecord As Boolean) As Boolean

        Dim dsTx As New DataSet
        Dim drTmp As DataRow
        Dim drTx As DataRow
        Dim retValue As Boolean = True

        ' The stored record is read back into its own DataSet. When no row comes back, the method
        ' returns False and the cache is left as it was.
        dsTx = ProvObj.Select_Province_View(dsTx, iProvCode)
        If dsTx.Tables(0).Rows.Count > 0 Then    'Found
            Try
                drTmp = dsTx.Tables(0).Rows(0)       'Get first row
                If NewRecord Then
                    drTx = dsRef.Tables("Province").NewRow
                    drTx("ProvCode") = drTmp("ProvCode")
                    drTx("ProvDesc") = drTmp("ProvDesc")

                    dsRef.Tables("Province").Rows.Add(drTx)
                Else
                    drTx = dsRef.Tables("Province").Rows.Find(iProvCode)
                    drTx("ProvCode") = drTmp("ProvCode")
                    drTx("ProvDesc") = drTmp("ProvDesc")
                End If
            Catch ex As Exception
                retValue = False
                MessageBox.Show("Could not update province row!" + _
                    ControlChars.NewLine + ex.Message, _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            retValue = False
        End If
        Return retValue
    End Function

    Public Sub ProvinceEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim frmRef As New frmEntryProv
        frmRef.NewRow = NewRecord
        frmRef.ProvCode = RefCode
        ' On OK the dialog's code is copied back to RefCode before the refresh, so a code typed
        ' for a new province reaches both the cache and the caller.
        If frmRef.ShowDialog() = DialogResult.OK Then
            RefCode = frmRef.ProvCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        frmRef.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim safeKeyword As String = EscapeLikeValue(Keyword)

        ' Code prefix is tried first, with a contains match on the description as fallback when
        ' the prefix filter leaves zero rows.
        dsRef.Tables("Province").DefaultView.RowFilter = "ProvCode Like '" & safeKeyword & "*'"
        If dsRef.Tables("Province").DefaultView.Count = 0 Then
            dsRef.Tables("Province").DefaultView.RowFilter = "ProvDesc Like '*" & safeKeyword & "*'"
        End If

    End Sub
End Class
