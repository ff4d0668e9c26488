''' <summary>
''' Keeps a cached DataSet of product classes in step with the database for a list screen.
''' GetClassData loads the "Class" table and keys it on ClassCode. DeleteClassData and UpdateDataset
''' find cached rows with Rows.Find, so the DataSet they receive must carry that primary key.
''' ClassEntry shows the edit dialog and, on OK, UpdateDataset re-reads the saved record and adds or
''' overwrites its cached row. FilterData narrows the table's default view without touching the
''' rows.
''' </summary>
Public Class ProductClassBO

    Private ds As New DataSet
    Private ClassObj As New ProductClass

    Public Function GetClassData() As DataSet
        Dim key(1) As DataColumn
        ' The field is replaced by a fresh DataSet on every call, so the primary key below has to
        ' be set again each time.
        ds = ClassObj.GetClassAll
        key(0) = ds.Tables("Class").Columns("ClassCode")
        ds.Tables("Class").PrimaryKey = key
        Return ds
    End Function

    Public Sub DeleteClassData(ByRef dsRef As DataSet, ByVal iClassCode As String)
        Dim tmpMessage As String
        ' Two usage checks run before any delete. A positive count from either one shows the same
        ' warning and leaves the database and the cache untouched.
        If ClassObj.IsClass_Exist_In_Cate(iClassCode) > 0 Then
            tmpMessage = "Cannot delete the data because it has been used by other objects."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(tmpMessage), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If
        If ClassObj.IsClass_Exist_In_Item(iClassCode) > 0 Then
            tmpMessage = "Cannot delete the data because it has been used by other objects."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(tmpMessage), "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return
        End If
        ' The cached row is removed only after the database delete reports at least one affected
        ' row, so a failed delete leaves the list unchanged.
        Dim i As Integer = ClassObj.DeleteClass(iClassCode)
        If i > 0 Then
            dsRef.Tables("Class").Rows.Find(iClassCode).Delete()
        End If
    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iClassCode As String, _
                         ByVal NewRecord As Boolean) As Boolean

        Dim dsTx As New DataSet
        Dim drTmp As DataRow
        Dim drTx As DataRow
        Dim retValue As Boolean = True

        ' The record is read back from the database rather than taken from the dialog, so the
        ' cache holds what was stored. When no row comes back, the method returns False and the
        ' cache is left as it was.
        dsTx = ClassObj.GetClass(iClassCode)

        If dsTx.Tables(0).Rows.Count > 0 Then    'Found
            Try
                drTmp = dsTx.Tables(0).Rows(0)       'Get first row
                If NewRecord Then
                    drTx = dsRef.Tables("Class").NewRow
                    drTx("ClassCode") = drTmp("ClassCode")
                    drTx("ClassName") = drTmp("ClassName")
                    dsRef.Tables("Class").Rows.Add(drTx)
                Else
                    ' If the code is not in the cache, Find returns Nothing and the next
                    ' assignment throws. The catch below reports it and the method returns False.
                    drTx = dsRef.Tables("Class").Rows.Find(iClassCode)
                    drTx("ClassCode") = drTmp("ClassCode")
                    drTx("ClassName") = drTmp("ClassName")
                End If
            Catch ex As Exception
                retValue = False
                MessageBox.Show("Could not update class row!" + _
                    ControlChars.NewLine + ex.Message, _
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            retValue = False
        End If
        Return retValue

    End Function

    Public Sub ClassEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)

        Dim frmRef As New frmEntryClass

        frmRef.NewRow = NewRecord
        frmRef.ClassCode = RefCode

        If frmRef.ShowDialog() = DialogResult.OK Then
            RefCode = frmRef.ClassCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        frmRef.Dispose()

    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim safeKeyword As String = EscapeLikeValue(Keyword)
        ' The code is matched by prefix first: for keyword AB the filter is ClassCode Like 'AB*'.
        ' Only if no row matches does it switch to a contains match on ClassName, which replaces
        ' the first filter rather than adding to it.
        dsRef.Tables("Class").DefaultView.RowFilter = "ClassCode Like '" & safeKeyword & "*'"
        If dsRef.Tables("Class").DefaultView.Count = 0 Then
            dsRef.Tables("Class").DefaultView.RowFilter = "ClassName Like '*" & safeKeyword & "*'"
        End If
    End Sub

End Class
