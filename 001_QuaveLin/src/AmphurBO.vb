' Mirrors amphur records from the database into a DataSet keyed on the pair AmphurCode and
' ProvCode, so the same amphur code can appear under several provinces. GetAmphurData loads and
' keys the table. When the entry form returns OK, AmphurEntry calls UpdateDataset, which re-reads
' the saved record and either adds it or overwrites the existing row. Both delete overloads remove
' the database record before touching local rows. FilterData sets a search filter on the table's
' DefaultView.
Imports System.Data
Imports System.Data.SqlClient

Public Class AmphurBO
	Private ds As DataSet = New DataSet
	Private AmphurObj As Amphur = New Amphur

	Public Function GetAmphurData() As DataSet
		ds = AmphurObj.GetAmphurAll()

		Dim PrimaryKeyColumns(1) As DataColumn
		' Key order is AmphurCode then ProvCode, and every Rows.Find in this class passes its two
		' values in that same order.
		PrimaryKeyColumns(0) = ds.Tables("Amphur").Columns("AmphurCode")
		PrimaryKeyColumns(1) = ds.Tables("Amphur").Columns("ProvCode")
        ds.Tables("Amphur").PrimaryKey = PrimaryKeyColumns

        Return ds
    End Function

    Public Sub DeleteAmphurData(ByRef dsRef As System.Data.DataSet, ByVal iAmphurCode As String)
        Dim DeleteCheck As Boolean = AmphurObj.DeleteAmphur(iAmphurCode) > 0
        If Not DeleteCheck Then Exit Sub
        ' This overload deletes by amphur code alone, so every local row with that code is
        ' removed, whatever its province.
        For Each row As DataRow In dsRef.Tables("Amphur").Select("AmphurCode = " & CSQ(iAmphurCode))
            row.Delete()
        Next
    End Sub

    Public Sub DeleteAmphurData(ByRef dsRef As System.Data.DataSet, ByVal iAmphurCode As String, ByVal iProvCode As String)
        Dim DeleteCheck As Boolean = AmphurObj.DeleteAmphur(iAmphurCode, iProvCode) > 0
        If Not DeleteCheck Then Exit Sub
        ' Only the single row that matches both codes is removed here.
        dsRef.Tables("Amphur").Rows.Find(New String() {iAmphurCode, iProvCode}).Delete()
    End Sub


	Public Function UpdateDataset(ByRef dsRef As System.Data.DataSet, ByVal iAmphurCode As String, ByVal iProvinceCode As String, ByVal iProvCode_Old As String, ByVal NewRecord As Boolean) As Boolean
		Dim RowCount As Integer
		Dim dsAmphur As DataSet = New DataSet
		Dim RowSource As DataRow
		Dim NewRow As DataRow
		Dim bRet As Boolean = True

		' The record is read by the codes the form returned, so after an edit this reflects any
		' new province.
		dsAmphur = AmphurObj.GetAmphur(iAmphurCode, iProvinceCode)
		RowCount = dsAmphur.Tables(0).Rows.Count

		If RowCount > 0 Then
			Try
				RowSource = dsAmphur.Tables(0).Rows(0)

				If NewRecord Then
					NewRow = dsRef.Tables("Amphur").NewRow()
					NewRow("AmphurCode") = RowSource("AmphurCode")
					NewRow("AmphurDesc") = RowSource("AmphurDesc")
					NewRow("ProvCode") = RowSource("ProvCode")
					NewRow("ProvDesc") = RowSource("ProvDesc")
					dsRef.Tables("Amphur").Rows.Add(NewRow)
                Else
                    ' The existing row is looked up under the province code it had before editing,
                    ' because the form may have moved the amphur to another province. The new
                    ' values, including ProvCode, are then written over it.
                    NewRow = dsRef.Tables("Amphur").Rows.Find(New String() {iAmphurCode, iProvCode_Old})
                    NewRow("AmphurCode") = RowSource("AmphurCode")
                    NewRow("AmphurDesc") = RowSource("AmphurDesc")
                    NewRow("ProvCode") = RowSource("ProvCode")
                    NewRow("ProvDesc") = RowSource("ProvDesc")
                End If
            Catch ex As Exception
                bRet = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Could not update amphur row") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Else
            bRet = False
        End If
        Return bRet
    End Function

    Public Sub AmphurEntry(ByRef dsRef As System.Data.DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByRef RefCode2 As String)
        ' Holds the province code from before the dialog so UpdateDataset can find the row under
        ' its old key.
        Dim AmphurCode_Old As String = RefCode2
        Dim recAmphurEntry As frmEntryAmphur = New frmEntryAmphur
        recAmphurEntry.NewRow = NewRecord
        recAmphurEntry.AmphurCode = RefCode
        recAmphurEntry.ProvinceCode = RefCode2

        If recAmphurEntry.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefCode = recAmphurEntry.AmphurCode
            RefCode2 = recAmphurEntry.ProvinceCode
            ' When an edit moves the province from P1 to P2, the record is read by (AmphurCode,
            ' P2) and the local row is found by (AmphurCode, P1).
            UpdateDataset(dsRef, RefCode, RefCode2, AmphurCode_Old, NewRecord)
        End If
        recAmphurEntry.Dispose()
        recAmphurEntry.Close()
    End Sub

    Public Sub FilterData(ByRef dsRef As System.Data.DataSet, ByVal Keyword As String)
        ' The search tries a code prefix first and falls back to a description substring only when
        ' no code matches.
        dsRef.Tables("Amphur").DefaultView.RowFilter = "AmphurCode Like '" & EscapeLikeValue(Keyword) & "*'"
        If dsRef.Tables("Amphur").DefaultView.Count = 0 Then
            dsRef.Tables("Amphur").DefaultView.RowFilter = "AmphurDesc Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

End Class
