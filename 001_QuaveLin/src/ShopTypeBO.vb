''' <summary>
''' Keeps a local ShopType table in step with the database. GetShopTypeData takes the DataSet from
''' GetShopTypeForView and keys its table on ShopTypeCode, which the Rows.Find calls in
''' DeleteShopTypeData and UpdateDataset need. ShopTypeEntry shows the entry dialog, and after OK,
''' UpdateDataset re-reads the saved record into the caller's table. FilterData narrows the
''' DefaultView by code, then by name.
''' </summary>
Public Class ShopTypeBO
    Private ds As New DataSet
    Dim ShopTypeObj As New ShopType

    Public Function GetShopTypeData() As DataSet
        ' The field is replaced by whatever DataSet GetShopTypeForView returns, rather than being
        ' filled in place.
        ds = ShopTypeObj.GetShopTypeForView()
        Dim PK(1) As DataColumn
        PK(0) = ds.Tables("ShopType").Columns("ShopTypeCode")
        ds.Tables("ShopType").PrimaryKey = PK

        Return ds
    End Function
    Public Sub DeleteShopTypeData(ByRef dsRef As DataSet, ByVal iShopTypeCode As String)
        ' The local row is marked deleted only when the database delete reports more than zero
        ' rows.
        If ShopTypeObj.DeleteShopType(iShopTypeCode) > 0 Then
            dsRef.Tables("ShopType").Rows.Find(iShopTypeCode).Delete()
        End If

    End Sub
    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iShopTypeCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim LdsRef As New DataSet
        Dim LdrRef As DataRow
        Dim blnResult As Boolean = True

        ' Reads the single saved record; its first table is used by position.
        LdsRef = ShopTypeObj.GetShopTypeByShopTypeCode(iShopTypeCode)

        If LdsRef.Tables(0).Rows.Count > 0 Then
            Try
                LdrRef = LdsRef.Tables(0).Rows(0)

                If NewRecord Then
                    Dim drwRef As DataRow
                    drwRef = dsRef.Tables("ShopType").NewRow
                    drwRef("ShopTypeCode") = LdrRef("ShopTypeCode")
                    drwRef("ShopTypeName") = LdrRef("ShopTypeName")

                    ' Added after both copies succeed, so a failed copy adds nothing.
                    dsRef.Tables("ShopType").Rows.Add(drwRef)
                Else
                    Dim drwRef As DataRow
                    ' With no row under this code, Find returns Nothing and the next line throws
                    ' into the Catch, giving False.
                    drwRef = dsRef.Tables("ShopType").Rows.Find(iShopTypeCode)
                    drwRef("ShopTypeCode") = LdrRef("ShopTypeCode")
                    drwRef("ShopTypeName") = LdrRef("ShopTypeName")

                End If
            Catch ex As Exception
                blnResult = False
                MessageBox.Show("Could not update ShopType row!" & vbNewLine & ex.Message, _
                 "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            blnResult = False
        End If
        Return blnResult
    End Function
    Public Sub ShopTypeEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim dlg As New frmEntryShopType
        dlg.NewRow = NewRecord
        dlg.ShopTypeCode = RefCode
        If dlg.ShowDialog() = DialogResult.OK Then
            RefCode = dlg.ShopTypeCode
            Call UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        dlg.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        ' Prefix match on the code first: keyword RT gives ShopTypeCode Like 'RT*'.
        dsRef.Tables("ShopType").DefaultView.RowFilter = "ShopTypeCode" & " Like " & "'" & EscapeLikeValue(Keyword) & "*'"
        If dsRef.Tables("ShopType").DefaultView.Count = 0 Then
            ' Only with no code match does it fall back to ShopTypeName Like '*RT*'.
            dsRef.Tables("ShopType").DefaultView.RowFilter = "ShopTypeName" & " Like " & "'*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

End Class
