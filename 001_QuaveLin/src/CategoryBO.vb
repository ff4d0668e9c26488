''' <summary>
''' Keeps an in-memory copy of the Category table in step with the data source through the Category
''' object. GetCategoryData loads the table and keys it on CategoryCode, because the delete and edit
''' paths find cached rows with Rows.Find. CategoryEntry shows the entry dialog. On OK,
''' UpdateDataset re-reads the saved record and adds or overwrites the cached row, so the cache
''' holds what the data source stored rather than what was typed. Deletes go to the data source
''' first, and FilterData narrows the table's default view by keyword.
''' </summary>
Public Class CategoryBO

    ''' <summary>
    ''' Replaced on each GetCategoryData call; that instance is what callers get back and later pass
    ''' in as dsRef.
    ''' </summary>
    Dim ds As New DataSet
    Dim CategoryObj As New Category

    Public Sub New()

    End Sub

    Public Function GetCategoryData() As DataSet

        ds = CategoryObj.GetCategoryAll
        'assign primary key
        Dim pk(1) As DataColumn
        pk(0) = ds.Tables("Category").Columns("CategoryCode")
        ds.Tables("Category").PrimaryKey = pk
        Return ds

    End Function

    Public Sub DeleteCategoryData(ByRef dsRef As DataSet, ByVal iCategoryCode As String)
        Dim strMessage As String
        ' A code still used by items is never deleted: the user is warned, and both the data
        ' source and the cached table stay as they were.
        If CategoryObj.IsCategory_Exist_In_Item(iCategoryCode) > 0 Then
            strMessage = "Cannot delete the data because it has been used by other objects."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Else
            If CategoryObj.DeleteCategory(iCategoryCode) > 0 Then
                ' Reached only when the data source reports a deleted row, so the cached row is
                ' never removed while the stored record remains.
                dsRef.Tables("Category").Rows.Find(iCategoryCode).Delete()
            End If
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iCategoryCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim dt2 As New DataSet
        Dim dr As DataRow
        Dim NewRow As DataRow
        Dim blnStatus As Boolean = True

        dt2 = CategoryObj.GetCategory(iCategoryCode)

        ' A code with no stored record returns False and leaves the cached table untouched.
        If dt2.Tables(0).Rows.Count > 0 Then
            Try
                dr = dt2.Tables(0).Rows(0)
                If NewRecord Then
                    NewRow = dsRef.Tables("Category").NewRow()
                    NewRow("CategoryCode") = dr("CategoryCode")
                    NewRow("CategoryName") = dr("CategoryName")
                    NewRow("ClassCode") = dr("ClassCode")
                    dsRef.Tables("Category").Rows.Add(NewRow)
                Else
                    ' A code absent from the cache makes Find return Nothing; the next assignment
                    ' throws, and the catch shows the error and returns False.
                    NewRow = dsRef.Tables("Category").Rows.Find(iCategoryCode)
                    NewRow("CategoryCode") = dr("CategoryCode")
                    NewRow("CategoryName") = dr("CategoryName")
                    NewRow("ClassCode") = dr("ClassCode")
                End If
            Catch ex As Exception
                blnStatus = False
                Dim strMessage As String = "Could not update category row."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(strMessage) & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Else
            blnStatus = False
        End If

        Return blnStatus
    End Function

    Public Sub CategoryEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim frmDialog As New frmEntryCategory
        frmDialog.NewRow = NewRecord
        frmDialog.CategoryCode = RefCode

        If frmDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The code is read back from the dialog and returned through RefCode, so a code
            ' entered for a new record reaches both UpdateDataset and the caller.
            RefCode = frmDialog.CategoryCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If

        frmDialog.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim strKeyword As String = EscapeLikeValue(Keyword)
        dsRef.Tables("Category").DefaultView.RowFilter = "CategoryCode Like '" + strKeyword + "*'"
        ' A name match is tried only when the code-prefix match shows nothing: keyword AB first
        ' gives CategoryCode Like 'AB*', then CategoryName Like '*AB*'.
        If dsRef.Tables("Category").DefaultView.Count = 0 Then
            dsRef.Tables("Category").DefaultView.RowFilter = "CategoryName Like '*" + strKeyword + "*'"
        End If
    End Sub

End Class
