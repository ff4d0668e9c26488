' Loads bank records into a DataSet keyed on BankCode and keeps it matched to the database after
' edits and deletes. When the entry form returns OK, BankEntry calls UpdateDataset, which reads
' the stored bank back and adds or overwrites the local row with its code, name and CR values.
' DeleteBankData deletes in the database and removes the local row only when at least one record
' was affected. FilterData applies a code-prefix search and falls back to a name search.
Imports System.Data
Imports System.Data.SqlClient
Public Class BankBO
    Dim ds As DataSet = New DataSet
    Dim BankObj As Bank = New Bank

    Public Function GetBankData() As DataSet
        ds = BankObj.GetBankAll()

        Dim PrimaryKeyColumns(1) As DataColumn
        PrimaryKeyColumns(0) = ds.Tables("Bank").Columns("BankCode")
        ds.Tables("Bank").PrimaryKey = PrimaryKeyColumns

        Return ds
    End Function

    Public Sub DeleteBankData(ByRef dsRef As System.Data.DataSet, ByVal iBankCode As String)
        Dim DeleteCheck As Boolean = BankObj.DeleteBank(iBankCode) > 0
        If Not DeleteCheck Then Exit Sub
        ' This is reached only after the database delete affected a row.
        dsRef.Tables("Bank").Rows.Find(iBankCode).Delete()
    End Sub

    Public Function UpdateDataset(ByRef dsRef As System.Data.DataSet, ByVal iBankCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim RowCount As Integer
        Dim dsBank As DataSet = New DataSet
        Dim RowSource As DataRow
        Dim NewRow As DataRow
        Dim bRet As Boolean = True

        ' Only the first returned row is copied. When no rows come back, nothing changes and False
        ' is returned.
        dsBank = BankObj.GetBankByBankCode(iBankCode)
        RowCount = dsBank.Tables(0).Rows.Count

        If RowCount > 0 Then
            Try
                RowSource = dsBank.Tables(0).Rows(0)

                ' A new record is appended as an added row; an edit overwrites the columns of the
                ' row already found by BankCode.
                If NewRecord Then
                    NewRow = dsRef.Tables("Bank").NewRow()
                    NewRow("BankCode") = RowSource("BankCode")
                    NewRow("BankName") = RowSource("BankName")
					NewRow("CR") = RowSource("CR")
                    dsRef.Tables("Bank").Rows.Add(NewRow)
                Else
                    NewRow = dsRef.Tables("Bank").Rows.Find(iBankCode)
                    NewRow("BankCode") = RowSource("BankCode")
                    NewRow("BankName") = RowSource("BankName")
					NewRow("CR") = RowSource("CR")
                End If
            Catch ex As Exception
                bRet = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Could not update bank row.") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        Else
            bRet = False
        End If
        Return bRet
    End Function

    Public Sub BankEntry(ByRef dsRef As System.Data.DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim recBankEntry As frmEntryBank = New frmEntryBank
        recBankEntry.NewRow = NewRecord
        recBankEntry.BankCode = RefCode

        If recBankEntry.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefCode = recBankEntry.BankCode
            ' The Boolean from UpdateDataset is not used here; any error was already shown as a
            ' message.
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        recBankEntry.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As System.Data.DataSet, ByVal Keyword As String)
        ' For keyword "01", this shows banks whose code starts with 01; if none do, it shows banks
        ' whose name contains 01.
        dsRef.Tables("Bank").DefaultView.RowFilter = "BankCode Like '" & EscapeLikeValue(Keyword) & "*'"
        If dsRef.Tables("Bank").DefaultView.Count = 0 Then
            dsRef.Tables("Bank").DefaultView.RowFilter = "BankName Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub

End Class
