''' <summary>
''' Keeps a cached "RefundType" table keyed on RTypeCode in step with the database for a refund type
''' list. GetRefundTypeData loads the table and sets the key that DeleteRefundTypeData and
''' UpdateDataset rely on for Rows.Find. RefundTypeEntry shows the edit dialog and, on OK,
''' UpdateDataset copies the stored code, description and IsIncrement flag into the cache.
''' FilterData changes only the default view.
''' </summary>
Public Class RefundTypeBO
    Private ds As New DataSet
    Private RefundTypeObj As New RefundType

    Public Function GetRefundTypeData() As DataSet
        Dim key(1) As DataColumn
        ' Each call replaces the shared DataSet, so the primary key is set again on the new table.
        ds = RefundTypeObj.GetRefundTypeAll
        key(0) = ds.Tables("RefundType").Columns("RTypeCode")
        ds.Tables("RefundType").PrimaryKey = key
        Return ds
    End Function

    Public Sub DeleteRefundTypeData(ByRef dsRef As DataSet, ByVal iRTypeCode As String)
        Dim i As Integer = RefundTypeObj.DeleteRefundType(iRTypeCode)
        ' The cached row is removed only when DeleteRefundType returns above 0.
        If i > 0 Then
            dsRef.Tables("RefundType").Rows.Find(iRTypeCode).Delete()
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iRTypeCode As String, _
                         ByVal NewRecord As Boolean) As Boolean

        Dim dsTx As New DataSet
        Dim drTmp As DataRow
        Dim drTx As DataRow
        Dim retValue As Boolean = True

        dsTx = RefundTypeObj.GetRefundTypeByCode(iRTypeCode)
        ' The result is checked for Nothing and for having a table before its rows are read, so a
        ' lookup that returns no data yields False instead of an exception.
        If dsTx IsNot Nothing AndAlso dsTx.Tables.Count > 0 AndAlso dsTx.Tables(0).Rows.Count > 0 Then    'Found
            Try
                drTmp = dsTx.Tables(0).Rows(0)       'Get first row
                If NewRecord Then
                    drTx = dsRef.Tables("RefundType").NewRow
                    drTx("RTypeCode") = drTmp("RTypeCode")
                    drTx("RTypeDesc") = drTmp("RTypeDesc")
                    drTx("IsIncrement") = drTmp("IsIncrement")
                    dsRef.Tables("RefundType").Rows.Add(drTx)
                Else
                    drTx = dsRef.Tables("RefundType").Rows.Find(iRTypeCode)
                    drTx("RTypeCode") = drTmp("RTypeCode")
                    drTx("RTypeDesc") = drTmp("RTypeDesc")
                    drTx("IsIncrement") = drTmp("IsIncrement")
                End If
            Catch ex As Exception
                retValue = False
                MessageBox.Show("Could not update refund type row!" + _
                    ControlChars.NewLine + ex.Message, _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            retValue = False
        End If
        Return retValue

    End Function 'UpdateDataset

    Public Sub RefundTypeEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)

        Dim frmRef As New frmEntryRefundType

        frmRef.NewRow = NewRecord
        frmRef.RTypeCode = RefCode

        ' RefCode receives the dialog's code only on OK; on cancel the caller's value and the
        ' cache stay unchanged.
        If frmRef.ShowDialog() = DialogResult.OK Then
            RefCode = frmRef.RTypeCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        frmRef.Dispose()


    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim safeKeyword As String = EscapeLikeValue(Keyword)

        ' The code is matched by prefix first, falling back to a contains match on the description
        ' only when the first filter yields zero rows.
        dsRef.Tables("RefundType").DefaultView.RowFilter = "RTypeCode Like '" & safeKeyword & "*'"
        If dsRef.Tables("RefundType").DefaultView.Count = 0 Then
            dsRef.Tables("RefundType").DefaultView.RowFilter = "RTypeDesc Like '*" & safeKeyword & "*'"
        End If

    End Sub

End Class
