' Handles suppliers the same way. Select_Supplier_ListView fills the class's DataSet, which is
' keyed on SuppCode so the entry, delete and refresh methods can find rows. FilterData narrows its
' default view by code prefix and then by name.
Imports System.Data

Public Class SupplierBO
    Private ds As New DataSet
    Private SupplierObj As New Supplier

    Friend Function Select_SupplierData() As DataSet
        SupplierObj.Select_Supplier_ListView(ds)
        Dim PrimaryKeyColumn(0) As DataColumn
        ' This key is what lets Delete_SupplierData and UpdateDataset locate rows by SuppCode.
        PrimaryKeyColumn(0) = ds.Tables("Supplier").Columns("SuppCode")
        ds.Tables("Supplier").PrimaryKey = PrimaryKeyColumn
        Return ds
    End Function

    Friend Sub SupplierEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String, ByRef RefCode2 As String)
        Dim frm As New frmEntrySupplier
        frm.NewRow = NewRecord
        frm.SuppCode = RefCode
        ' On OK the dialog's SuppCode replaces RefCode and that row is refreshed from the
        ' database; on cancel nothing changes.
        If frm.ShowDialog = DialogResult.OK Then
            RefCode = frm.SuppCode
            UpdateDataset(dsRef, RefCode, NewRecord)
        End If
        frm.Dispose()
    End Sub

    Friend Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        Dim SafeKeyword As String = EscapeLikeValue(Keyword)
        ' The escaped keyword is matched as a code prefix first; if nothing matches, the filter
        ' falls back to a name substring match.
        dsRef.Tables("Supplier").DefaultView.RowFilter = "SuppCode Like '" & SafeKeyword & "*'"
        If dsRef.Tables("Supplier").DefaultView.Count = 0 Then
            dsRef.Tables("Supplier").DefaultView.RowFilter = "SuppName Like '*" & SafeKeyword & "*'"
        End If
    End Sub

    Friend Sub Delete_SupplierData(ByRef dsRef As DataSet, ByVal iSuppCode As String)
        ' The cached row is deleted only after the database delete returns True.
        If SupplierObj.Delete_Supplier(iSuppCode) Then
            dsRef.Tables("Supplier").Rows.Find(iSuppCode).Delete()
        End If

    End Sub

    Friend Function UpdateDataset(ByRef dsRef As DataSet, ByVal iSuppCode As String, ByVal NewRecord As Boolean) As Boolean
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim drNew As DataRow
        Dim Status As Boolean = True

        ' Loads just this supplier into a fresh DataSet; returns False if no row is found or the
        ' copy fails.
        SupplierObj.Select_Supplier_ListView(ds, iSuppCode)
        If ds.Tables("Supplier").Rows.Count > 0 Then
            Try
                dr = ds.Tables("Supplier").Rows(0)
                If NewRecord Then
                    drNew = dsRef.Tables("Supplier").NewRow
                    drNew("SuppCode") = dr("SuppCode")
                    drNew("SuppName") = dr("SuppName")
                    dsRef.Tables("Supplier").Rows.Add(drNew)
                Else
                    ' Find gets a one-element key array that matches the single SuppCode key
                    ' column.
                    Dim PK(0) As String
                    PK(0) = iSuppCode
                    drNew = dsRef.Tables("Supplier").Rows.Find(PK)
                    drNew("SuppCode") = dr("SuppCode")
                    drNew("SuppName") = dr("SuppName")
                End If
            Catch ex As Exception
                Status = False
                MessageBox.Show("Could not update Supplier row!" & vbNewLine & ex.Message, "UpdateDataset", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            Status = False
        End If
        Return Status
    End Function
End Class
