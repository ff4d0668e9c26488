' Holds budget records read through the Promotion data object in a DataSet keyed on BudgetCode.
' Select_BudgetData loads and keys the table. The Budget_Entry overload that takes a DataSet runs
' the entry form, then calls Update_Dataset. Update_Dataset copies the saved budget, including its
' account, sub-account, cost center and active values, into the caller's table. Delete_BudgetData
' deletes in the database first and removes the local row only on success. Filter_Data searches by
' code prefix and falls back to description.
Imports System.Data
Imports System.Data.SqlClient
Public Class BudgetBO
	Dim ds As DataSet = New DataSet
	Dim PromObj As Promotion = New Promotion


	Public Function Select_BudgetData() As DataSet
		PromObj.Select_Budget(ds)

		Dim PrimaryKeyColumns(1) As DataColumn
		PrimaryKeyColumns(0) = ds.Tables("Budget").Columns("BudgetCode")
		ds.Tables("Budget").PrimaryKey = PrimaryKeyColumns
		Return ds
	End Function

	Public Sub Delete_BudgetData(ByRef dsRef As System.Data.DataSet, ByVal iBudgetCode As String)
		' Delete_Budget returns a Boolean that is used directly as the success flag.
		Dim DeleteCheck As Boolean = PromObj.Delete_Budget(iBudgetCode)
		If Not DeleteCheck Then Exit Sub
		dsRef.Tables("Budget").Rows.Find(iBudgetCode).Delete()

	End Sub
	Private Function Update_Dataset(ByRef dsRef As System.Data.DataSet, ByVal iBudgetCode As String, ByVal NewRecord As Boolean) As Boolean
		Dim RowCount As Integer
		Dim dsBud As DataSet = New DataSet
		Dim RowSource As DataRow
		Dim NewRow As DataRow
		Dim bRet As Boolean = True

		' The budget is read back by code into its own DataSet, and the first table's first row is
		' the source.
		PromObj.Select_Budget(dsBud, iBudgetCode)
		RowCount = dsBud.Tables(0).Rows.Count

		If RowCount > 0 Then
			Try
				RowSource = dsBud.Tables(0).Rows(0)

				' A new record becomes an added row; an edit overwrites all six columns of the row
				' found by code.
				If NewRecord Then
					NewRow = dsRef.Tables("Budget").NewRow()
					NewRow("BudgetCode") = RowSource("BudgetCode")
					NewRow("BudgetDesc") = RowSource("BudgetDesc")
					NewRow("AccountCode") = RowSource("AccountCode")
					NewRow("SubAccountCode") = RowSource("SubAccountCode")
					NewRow("CostCenterCode") = RowSource("CostCenterCode")
					NewRow("Active") = RowSource("Active")
					dsRef.Tables("Budget").Rows.Add(NewRow)
				Else
					' For an edit, the row is found by the code the form returned, so that code is
					' expected to be unchanged.
					NewRow = dsRef.Tables("Budget").Rows.Find(iBudgetCode)
					NewRow("BudgetCode") = RowSource("BudgetCode")
					NewRow("BudgetDesc") = RowSource("BudgetDesc")
					NewRow("AccountCode") = RowSource("AccountCode")
					NewRow("SubAccountCode") = RowSource("SubAccountCode")
					NewRow("CostCenterCode") = RowSource("CostCenterCode")
					NewRow("Active") = RowSource("Active")
				End If
			Catch ex As Exception
				bRet = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Could not update budget row") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
			End Try
		Else
			bRet = False
		End If
		Return bRet
    End Function
    Public Sub Budget_Entry(ByRef dsRef As System.Data.DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim formEntry As frmEntryBudget = New frmEntryBudget
        formEntry.NewRow = NewRecord
        formEntry.BudgetCode = RefCode

        If formEntry.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefCode = formEntry.BudgetCode
            ' Runs only after OK; a cancelled form leaves the cached table as it was.
            Update_Dataset(dsRef, RefCode, NewRecord)
        End If
        formEntry.Dispose()
        formEntry.Close()
    End Sub
    ''' <summary>
    ''' Opens the form without a DataSet. The dialog result is ignored and RefCode is not written
    ''' back, so no cached table is refreshed.
    ''' </summary>
    Public Sub Budget_Entry(ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim formEntry As frmEntryBudget = New frmEntryBudget
        formEntry.NewRow = NewRecord
        formEntry.BudgetCode = RefCode
        formEntry.ShowDialog()

        formEntry.Dispose()
        formEntry.Close()
    End Sub

	Public Sub Filter_Data(ByRef dsRef As System.Data.DataSet, ByVal Keyword As String)
		Dim dv_Budget As DataView = dsRef.Tables("Budget").DefaultView
		' The first pass keeps rows whose code starts with the keyword; if that leaves none, the
		' second keeps rows whose description contains it.
		dv_Budget.RowFilter = " BudgetCode Like '" & EscapeLikeValue(Keyword) & "*'"
		If dv_Budget.Count = 0 Then
			dv_Budget.RowFilter = " BudgetDesc Like '*" & EscapeLikeValue(Keyword) & "*'"
		End If
		dv_Budget = Nothing
	End Sub

End Class
