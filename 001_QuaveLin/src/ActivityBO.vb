' Keeps an in-memory DataSet of activity records in step with the database through the Activity
' data object. GetActivityData loads the table and keys it on ActCode, and the other methods rely
' on that key for Rows.Find. After the entry form returns OK, ActivityEntry calls UpdateDataset,
' which re-reads the saved record and copies it into the caller's table. DeleteActivityData
' removes the database record first and the local row only after that succeeds. FilterData narrows
' the table's DefaultView for searching.
Imports System.Data
Imports System.Data.SqlClient

Public Class ActivityBO

	Private ds As DataSet = New DataSet
	Private ActObj As Activity = New Activity

	Public Function GetActivityData() As DataSet
		ds.Tables.Add(ActObj.GetActivity())
		Dim PrimaryKeyColumns(1) As DataColumn
		' The ActCode key lets DeleteActivityData and UpdateDataset find rows by code with
		' Rows.Find.
		PrimaryKeyColumns(0) = ds.Tables("Activity").Columns("ActCode")
		ds.Tables("Activity").PrimaryKey = PrimaryKeyColumns
		Return ds
	End Function

	Public Sub DeleteActivityData(ByRef dsRef As System.Data.DataSet, ByVal iActCode As String)
		' The local row is touched only when the database reports at least one affected row, so a
		' failed delete leaves the grid unchanged.
		Dim DeleteCheck As Boolean = ActObj.DeleteActivity(iActCode) > 0
		If Not DeleteCheck Then Exit Sub
		dsRef.Tables("Activity").Rows.Find(iActCode).Delete()
	End Sub

	Public Function UpdateDataset(ByRef dsRef As System.Data.DataSet, ByVal iActCode As String, ByVal NewRecord As Boolean) As Boolean
		Dim RowCount As Integer
		Dim dtActivity As DataTable = New DataTable
		Dim RowSource As DataRow
		Dim NewRow As DataRow
		Dim bRet As Boolean = True

		' The record is read back from the database rather than taken from the form, so the local
		' row matches what was stored; only the first returned row is used.
		dtActivity = ActObj.GetActivity(iActCode)
		If dtActivity Is Nothing Then Return False
		RowCount = dtActivity.Rows.Count

		If RowCount > 0 Then
			Try
				RowSource = dtActivity.Rows(0)
				' A new record becomes an added row, while an edit overwrites the columns of the
				' row already found by ActCode.
				If NewRecord Then
					NewRow = dsRef.Tables("Activity").NewRow()
					NewRow("ActCode") = RowSource("ActCode")
					NewRow("ActDesc") = RowSource("ActDesc")
					dsRef.Tables("Activity").Rows.Add(NewRow)
				Else
					NewRow = dsRef.Tables("Activity").Rows.Find(iActCode)
					NewRow("ActCode") = RowSource("ActCode")
					NewRow("ActDesc") = RowSource("ActDesc")
				End If
			Catch ex As Exception
				bRet = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Could not update activity row.") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
			End Try
		Else
			bRet = False
		End If
		Return bRet
	End Function

	Public Sub ActivityEntry(ByRef dsRef As System.Data.DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
		Dim recActEntry As frmEntryActivity = New frmEntryActivity
		recActEntry.NewRow = NewRecord
		recActEntry.ActCode = RefCode

		If recActEntry.ShowDialog() = Windows.Forms.DialogResult.OK Then
			RefCode = recActEntry.ActCode
			' RefCode is ByRef, so the caller receives the code the form holds after saving; the
			' Boolean result is not used, and any error was already shown as a message.
			UpdateDataset(dsRef, RefCode, NewRecord)
		End If
		recActEntry.Dispose()
	End Sub

	Public Sub FilterData(ByRef dsRef As System.Data.DataSet, ByVal Keyword As String)
		' Tries a prefix match on the code first. For keyword "AB" the filter is ActCode Like
		' 'AB*', and only if nothing matches does it fall back to ActDesc Like '*AB*'.
		dsRef.Tables("Activity").DefaultView.RowFilter = "ActCode Like '" & EscapeLikeValue(Keyword) & "*'"
		If dsRef.Tables("Activity").DefaultView.Count = 0 Then
			dsRef.Tables("Activity").DefaultView.RowFilter = "ActDesc Like '*" & EscapeLikeValue(Keyword) & "*'"
		End If
	End Sub
End Class
