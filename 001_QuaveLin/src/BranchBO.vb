' Keeps branch records in a DataSet keyed on BranchCode, loaded through Select_Branch_ListView.
' When the entry form returns OK, BranchEntry calls UpdateDataset. UpdateDataset fills a separate
' DataSet with the saved branch and copies its code and name into the caller's table, adding a row
' for a new record or overwriting the found one. DeleteBranchData deletes in the database first
' and then marks the local row deleted. FilterData narrows the DefaultView by code prefix, else by
' name.
Imports System.Data
Imports System.Data.SqlClient
Public Class BranchBO
    Dim ds As DataSet = New DataSet
    Dim BranchObj As Branch = New Branch

    Public Function GetBranchData() As DataSet
        BranchObj.Select_Branch_ListView(ds)

        Dim PrimaryKeyColumns(1) As DataColumn
        PrimaryKeyColumns(0) = ds.Tables("Branch").Columns("BranchCode")
        ds.Tables("Branch").PrimaryKey = PrimaryKeyColumns

        Return ds
    End Function

    Public Sub DeleteBranchData(ByRef dsRef As System.Data.DataSet, ByVal iBranchCode As String)
        ' The local row is deleted only when the database reports at least one affected row.
        Dim DeleteCheck As Boolean = BranchObj.DeleteBranch(iBranchCode) > 0
        If Not DeleteCheck Then Exit Sub
        dsRef.Tables("Branch").Rows.Find(iBranchCode).Delete()
    End Sub

    Public Function UpdateDataset(ByRef dsRef As System.Data.DataSet, ByVal iBranchCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim RowSource As DataRow
        Dim NewRow As DataRow
        Dim bRet As Boolean = True
        ' This local ds shadows the class field, so the lookup does not add to the cached DataSet.
        Dim ds As System.Data.DataSet = New System.Data.DataSet

        ' Runs the same query as GetBranchData, narrowed to one branch code.
        BranchObj.Select_Branch_ListView(ds, iBranchCode)

        If ds.Tables("Branch").Rows.Count > 0 Then
            Try
                RowSource = ds.Tables("Branch").Rows(0)

                If NewRecord Then
                    NewRow = dsRef.Tables("Branch").NewRow()
                    NewRow("BranchCode") = RowSource("BranchCode")
                    NewRow("BranchName") = RowSource("BranchName")
                    dsRef.Tables("Branch").Rows.Add(NewRow)
                Else
                    ' An edit assumes the branch is already in dsRef under the code the form
                    ' returned.
                    NewRow = dsRef.Tables("Branch").Rows.Find(iBranchCode)
                    NewRow("BranchCode") = RowSource("BranchCode")
                    NewRow("BranchName") = RowSource("BranchName")
                End If
            Catch ex As Exception
                bRet = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Could not update branch row") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Else
            bRet = False
        End If
        Return bRet
    End Function

    Public Sub BranchEntry(ByRef dsRef As System.Data.DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim recBranchEntry As frmEntryBranch = New frmEntryBranch
        recBranchEntry.NewRow = NewRecord
        recBranchEntry.BranchCode = RefCode

        If recBranchEntry.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefCode = recBranchEntry.BranchCode
            ' RefCode goes back to the caller holding the code the form saved.
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        recBranchEntry.Dispose()
    End Sub

	Public Sub FilterData(ByRef dsRef As System.Data.DataSet, ByVal Keyword As String)
		' The name filter is tried only when no code starts with the keyword.
		dsRef.Tables("Branch").DefaultView.RowFilter = "BranchCode Like '" & EscapeLikeValue(Keyword) & "*'"
		If dsRef.Tables("Branch").DefaultView.Count = 0 Then
			dsRef.Tables("Branch").DefaultView.RowFilter = "BranchName Like '*" & EscapeLikeValue(Keyword) & "*'"
		End If
	End Sub

End Class
