''' <summary>
''' Holds the CompanyAccount table in memory, keyed on AccountNo, and mirrors changes made through
''' the CompanyAccount object and the account entry dialog. CompanyAccEntry shows the dialog and on
''' OK calls UpdateDataset, which re-reads the saved account and adds or overwrites the cached row.
''' Deletes reach the cached row only after the data source reports a deleted row. No in-use check
''' runs before them.
''' </summary>
Public Class CompanyAccountBO


    Dim ds As New DataSet
    Dim ComAccObj As New CompanyAccount

    Public Sub New()

    End Sub

    Public Function GetCompAccData() As DataSet

        ds = ComAccObj.GetCompanyAccAll
        'assign primary key
        Dim pk(1) As DataColumn
        pk(0) = ds.Tables("CompanyAccount").Columns("AccountNo")
        ' Rows.Find in the delete and edit paths depends on this AccountNo key.
        ds.Tables("CompanyAccount").PrimaryKey = pk
        Return ds

    End Function

    Public Sub DeleteCompanyAccData(ByRef dsRef As DataSet, ByVal iAccountNo As String)

        If ComAccObj.DeleteCompanyAcc(iAccountNo) > 0 Then
            dsRef.Tables("CompanyAccount").Rows.Find(iAccountNo).Delete()
        End If

    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iAccountNo As String, ByVal NewRecord As Boolean) As Boolean
        Dim dt2 As New DataSet
        Dim dr As DataRow
        Dim NewRow As DataRow
        Dim blnStatus As Boolean = True

        dt2 = ComAccObj.GetCompanyAccByAccNo(iAccountNo)

        If dt2.Tables(0).Rows.Count > 0 Then
            Try
                dr = dt2.Tables(0).Rows(0)
                If NewRecord Then
                    NewRow = dsRef.Tables("CompanyAccount").NewRow()
                    NewRow("AccountNo") = dr("AccountNo")
                    NewRow("AccountName") = dr("AccountName")
                    ' Read as Bankcode: DataRow lookup by column name ignores case when only one
                    ' column matches, so a source column named BankCode is still found.
                    NewRow("BankCode") = dr("Bankcode")
                    dsRef.Tables("CompanyAccount").Rows.Add(NewRow)
                Else
                    ' An account number absent from the cache makes Find return Nothing; the
                    ' assignment then throws, and the catch shows the error and returns False.
                    NewRow = dsRef.Tables("CompanyAccount").Rows.Find(iAccountNo)
                    NewRow("AccountNo") = dr("AccountNo")
                    NewRow("AccountName") = dr("AccountName")
                    NewRow("BankCode") = dr("Bankcode")
                End If
            Catch ex As Exception
                blnStatus = False
                MessageBox.Show("Could not update CompanyAccount row!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            blnStatus = False
        End If

        Return blnStatus
    End Function

    Public Sub CompanyAccEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        Dim frmDialog As New frmEntryCompanyAccount
        frmDialog.NewRow = NewRecord
        frmDialog.AccountNo = RefCode

        If frmDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefCode = frmDialog.AccountNo
            ' RefCode carries the account number from the dialog back to the caller as well as
            ' into the update.
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If

        frmDialog.Dispose()
    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim strKeyword As String = EscapeLikeValue(Keyword)
        dsRef.Tables("CompanyAccount").DefaultView.RowFilter = "AccountNo Like '" + strKeyword + "*'"
        ' Keyword 10 first tries AccountNo Like '10*'; only if no row matches does the view switch
        ' to AccountName Like '*10*'.
        If dsRef.Tables("CompanyAccount").DefaultView.Count = 0 Then
            dsRef.Tables("CompanyAccount").DefaultView.RowFilter = "AccountName Like '*" + strKeyword + "*'"
        End If
    End Sub

End Class
