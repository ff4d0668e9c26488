Imports System.Windows.Forms

Public Class BankBranchBO
    Private ds As New DataSet
    Private dt As New DataTable
    Private BankObj As New Bank

    ''' <summary>
    ''' GetBankBranchData replaces the class-level ds with a fresh result from Bank. It then sets a
    ''' two-column primary key on the BankBranch table, bank code first and branch code second.
    ''' DeleteBankBranchData and UpdateDataset depend on this key: their Rows.Find calls build the
    ''' key array in the same order.
    ''' </summary>
    Public Function GetBankBranchData() As DataSet
        ds = BankObj.GetBranchAll()
        Dim pk(1) As DataColumn
        pk(0) = ds.Tables("BankBranch").Columns("BankCode")
        pk(1) = ds.Tables("BankBranch").Columns("BranchCode")
        ds.Tables("BankBranch").PrimaryKey = pk
        Return ds
    End Function
    Public Sub DeleteBankBranchData(ByRef dsRef As DataSet, ByVal iBranchCode As String, ByVal iBankCode As String)
        ' The local row is only marked deleted after the database delete reports at least one
        ' affected row. The signature takes the branch code first, but the key array puts the bank
        ' code first.
        If BankObj.DeleteBranch(iBankCode, iBranchCode) > 0 Then
            Dim pk(1) As String
            pk(0) = iBankCode
            pk(1) = iBranchCode

            dsRef.Tables("BankBranch").Rows.Find(pk).Delete()
        End If
    End Sub
    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iBranchCode As String, ByVal iBankCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim ds As New DataSet
        Dim dt As DataTable
        Dim dr, drNew As DataRow
        Dim Success As Boolean = True

        ' The row is re-read from the database, so the local table gets the values as stored
        ' rather than the values typed into the form.
        ds = BankObj.GetBranchByBankCodeByBranchCode(iBankCode, iBranchCode)
        ' If no branch is found, the method returns False and dsRef is left unchanged.
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                drNew = ds.Tables(0).Rows(0)

                If NewRecord Then

                    dr = dsRef.Tables("BankBranch").NewRow
                    dr("BranchCode") = drNew("BranchCode")
                    dr("BranchName") = drNew("BranchName")
                    dr("BankCode") = drNew("BankCode")

                    dsRef.Tables("BankBranch").Rows.Add(dr)

                Else
                    Dim pk(1) As String
                    pk(0) = iBankCode
                    pk(1) = iBranchCode

                    ' For an edit, the existing local row is located by its composite key and its
                    ' three columns are overwritten in place.
                    dr = dsRef.Tables("BankBranch").Rows.Find(pk)
                    dr("BranchCode") = drNew("BranchCode")
                    dr("BranchName") = drNew("BranchName")
                    dr("BankCode") = drNew("BankCode")

                End If

            Catch ex As Exception
                Success = False
                MessageBox.Show(LanguageRM.Get_Language_ExactData("Could not update bank branch row") & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            Success = False
        End If
        Return Success
    End Function
    ''' <summary>
    ''' RefCode1 carries the branch code and RefCode2 the bank code, both ByRef, so the caller sees
    ''' any codes changed in the form. The form is disposed whether the dialog is confirmed or
    ''' cancelled, and UpdateDataset's result is not checked.
    ''' </summary>
    Public Sub BankBranchEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode1 As String, ByRef RefCode2 As String)
        Dim AEntry As frmEntryBankBranch
        AEntry = New frmEntryBankBranch

        AEntry.NewRow = NewRecord
        AEntry.BranchCode = RefCode1
        AEntry.BankCode = RefCode2

        If AEntry.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefCode1 = AEntry.BranchCode
            RefCode2 = AEntry.BankCode

            UpdateDataset(dsRef, RefCode1, RefCode2, NewRecord)
        End If

        AEntry.Dispose()
    End Sub
    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        ''''''''''''''''''''''''''''''''''''''''''''
        ' Filtering must be done directly into the 
        ' Dataset.  BindingSoruce Filter gives error.
        ''''''''''''''''''''''''''''''''''''''''''''
        dsRef.Tables("BankBranch").DefaultView.RowFilter = "BranchCode Like '" & EscapeLikeValue(Keyword) & "*'"
        ' If the keyword matches no branch code as a prefix, the filter falls back to a substring
        ' match on the branch name. For example, "01" first tries "BranchCode Like '01*'" and then
        ' "BranchName Like '*01*'".
        If dsRef.Tables("BankBranch").DefaultView.Count = 0 Then
            dsRef.Tables("BankBranch").DefaultView.RowFilter = "BranchName Like '*" & EscapeLikeValue(Keyword) & "*'"
        End If
    End Sub
End Class
