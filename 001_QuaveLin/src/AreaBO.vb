' Caches area records from the Area data object in a DataSet keyed on AreaCode. Get_AreaData fills
' and keys the table. When the entry form returns OK, AreaEntry calls UpdateDataset, which reloads
' the saved area and inserts or overwrites the local row. Delete_AreaData deletes in the database
' first and mirrors the delete locally only on success. FilterData sets a code-then-description
' search on the DefaultView.
Imports System.Data
Imports System.Data.SqlClient
Public Class AreaBO
    Dim ds As DataSet = New DataSet
    Dim AreaObj As Area = New Area

    Public Function Get_AreaData() As DataSet
        AreaObj.Select_Area_View(ds)

        ' This is a one-element array, so AreaCode alone is the key.
        Dim PrimaryKeyColumns(0) As DataColumn
        PrimaryKeyColumns(0) = ds.Tables("Area").Columns("AreaCode")
        ds.Tables("Area").PrimaryKey = PrimaryKeyColumns

        Return ds
    End Function

    ''' <summary>
    ''' RefCode2 is accepted but not used; only the area code goes to and from the form.
    ''' </summary>
    Public Sub AreaEntry(ByRef dsRef As System.Data.DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByRef RefCode2 As String)
        Dim recAreaEntry As frmEntryArea = New frmEntryArea
        recAreaEntry.NewRow = NewRecord
        recAreaEntry.AreaCode = RefCode

        If recAreaEntry.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefCode = recAreaEntry.AreaCode

            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        recAreaEntry.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As System.Data.DataSet, ByVal Keyword As String)
        dsRef.Tables("Area").DefaultView.RowFilter = "AreaCode Like '" & EscapeLikeValue(Keyword) & "*'"
        If dsRef.Tables("Area").DefaultView.Count = 0 Then
            dsRef.Tables("Area").DefaultView.RowFilter = "AreaDesc Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

    Public Sub Delete_AreaData(ByRef dsRef As System.Data.DataSet, ByVal iAreaCode As String)
        ' DeleteArea's Boolean result is used directly as the success flag, so the local row stays
        ' when it returns False.
        Dim DeleteCheck As Boolean = AreaObj.DeleteArea(iAreaCode)
        If Not DeleteCheck Then Exit Sub
        dsRef.Tables("Area").Rows.Find(iAreaCode).Delete()
    End Sub

    Public Function UpdateDataset(ByRef dsRef As System.Data.DataSet, ByVal iAreaCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim dsArea As DataSet = New DataSet
        Dim RowSource As DataRow
        Dim NewRow As DataRow
        Dim bRet As Boolean = True

        ' The lookup fills a fresh DataSet, so the cached ds used by the grid is not disturbed.
        dsArea = AreaObj.Select_Area_View(dsArea, iAreaCode)
        If dsArea.Tables("Area").Rows.Count > 0 Then
            Try
                RowSource = dsArea.Tables("Area").Rows(0)

                If NewRecord Then
                    NewRow = dsRef.Tables("Area").NewRow()
                    NewRow("AreaCode") = RowSource("AreaCode")
                    NewRow("AreaDesc") = RowSource("AreaDesc")
                    dsRef.Tables("Area").Rows.Add(NewRow)
                Else
                    Dim AreaKey(0) As String
                    AreaKey(0) = iAreaCode
                    ' Find takes a key array with one value per key column, here just the area
                    ' code.
                    NewRow = dsRef.Tables("Area").Rows.Find(AreaKey)
                    NewRow("AreaCode") = RowSource("AreaCode")
                    NewRow("AreaDesc") = RowSource("AreaDesc")
                End If
            Catch ex As Exception
                bRet = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Could not update Area row.") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Else
            bRet = False
        End If
        Return bRet
    End Function

End Class
