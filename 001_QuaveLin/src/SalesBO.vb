''' <summary>
''' Keeps a local Sales list table in step with the database. GetSalesData fills it through
''' Select_Sales_ListView and keys it on SalesNo; Rows.Find in DeleteSalesData and UpdateDataset
''' depends on that key, so it must run first. SalesEntry shows the entry dialog, and after OK,
''' UpdateDataset re-reads the saved record and adds or overwrites the local row column by column.
''' FilterData narrows the DefaultView by number prefix, falling back to a name match.
''' </summary>
Public Class SalesBO

    Private ds As New DataSet
    Dim SalesObj As New Sales

    Public Function GetSalesData() As DataSet

        SalesObj.Select_Sales_ListView(ds)
        Dim PK(1) As DataColumn
        PK(0) = ds.Tables("Sales").Columns("SalesNo")
        ' Setting the key here lets later lookups find rows by SalesNo.
        ds.Tables("Sales").PrimaryKey = PK
        Return ds
    End Function

    Public Sub DeleteSalesData(ByRef dsRef As DataSet, ByVal iSalesNo As String)
        ' DeleteSales returns a count; only a count above zero removes the local row, so when
        ' nothing was deleted the list stays as it was.
        If SalesObj.DeleteSales(iSalesNo) > 0 Then
            dsRef.Tables("Sales").Rows.Find(iSalesNo).Delete()
        End If

    End Sub

    Public Function UpdateDataset(ByRef dsRef As DataSet, ByVal iSalesNo As String, ByVal NewRecord As Boolean) As Boolean
        Dim LdsRef As New DataSet
        Dim LdrRef As DataRow
        Dim blnResult As Boolean = True
        ' Passing iSalesNo reads just that record into a fresh DataSet; its first table is then
        ' used by position, not by name.
        SalesObj.Select_Sales_ListView(LdsRef, iSalesNo)
        If LdsRef.Tables(0).Rows.Count > 0 Then
            Try
                LdrRef = LdsRef.Tables(0).Rows(0)

                ' Both branches copy the same 26 columns; a column added to the view must be added
                ' to both lists. A name missing from either table makes the indexer throw, which
                ' the Catch reports, returning False.
                If NewRecord Then
                    Dim drwRef As DataRow
                    drwRef = dsRef.Tables("Sales").NewRow
                    drwRef("SalesNo") = LdrRef("SalesNo")
                    drwRef("SalesName") = LdrRef("SalesName")
                    drwRef("PaymentCode") = LdrRef("PaymentCode")
                    drwRef("SupNo") = LdrRef("SupNo")
                    drwRef("VanNo") = LdrRef("VanNo")
                    drwRef("OrderType") = LdrRef("OrderType")
                    drwRef("OrderNo") = LdrRef("OrderNo")
                    drwRef("RefundNo") = LdrRef("RefundNo")
                    drwRef("ReqNo") = LdrRef("ReqNo")
                    drwRef("CountNo") = LdrRef("CountNo")
                    drwRef("RewardNo") = LdrRef("RewardNo")
                    drwRef("POrderNo") = LdrRef("POrderNo")
                    drwRef("TempInvNo") = LdrRef("TempInvNo")
                    drwRef("BuyBottleNo") = LdrRef("BuyBottleNo")
                    drwRef("CaseInsuranceNo") = LdrRef("CaseInsuranceNo")
                    drwRef("CaseRefundNo") = LdrRef("CaseRefundNo")
                    drwRef("PaymentNo") = LdrRef("PaymentNo")
                    drwRef("TransferNo") = LdrRef("TransferNo")
                    drwRef("InvoiceTBNo") = LdrRef("InvoiceTBNo")
                    drwRef("InvCRTBNo") = LdrRef("InvCRTBNo")
                    drwRef("ReturnTBNo") = LdrRef("ReturnTBNo")
                    drwRef("ExchangeNo") = LdrRef("ExchangeNo")
                    drwRef("UseGPS") = LdrRef("UseGPS")
                    drwRef("BranchCode") = LdrRef("BranchCode")
                    drwRef("PriceRequest") = LdrRef("PriceRequest")
                    drwRef("Active") = LdrRef("Active")

                    ' Add comes after every copy, so a failed copy leaves the table without the
                    ' new row.
                    dsRef.Tables("Sales").Rows.Add(drwRef)
                Else
                    Dim drwRef As DataRow
                    ' If no row has this number, Find returns Nothing and the first assignment
                    ' throws into the Catch.
                    drwRef = dsRef.Tables("Sales").Rows.Find(iSalesNo)
                    ' Columns are overwritten one at a time, so a failure part way through leaves
                    ' the earlier columns already changed.
                    drwRef("SalesNo") = LdrRef("SalesNo")
                    drwRef("SalesName") = LdrRef("SalesName")
                    drwRef("PaymentCode") = LdrRef("PaymentCode")
                    drwRef("SupNo") = LdrRef("SupNo")
                    drwRef("VanNo") = LdrRef("VanNo")
                    drwRef("OrderType") = LdrRef("OrderType")
                    drwRef("OrderNo") = LdrRef("OrderNo")
                    drwRef("RefundNo") = LdrRef("RefundNo")
                    drwRef("ReqNo") = LdrRef("ReqNo")
                    drwRef("CountNo") = LdrRef("CountNo")
                    drwRef("RewardNo") = LdrRef("RewardNo")
                    drwRef("POrderNo") = LdrRef("POrderNo")
                    drwRef("TempInvNo") = LdrRef("TempInvNo")
                    drwRef("BuyBottleNo") = LdrRef("BuyBottleNo")
                    drwRef("CaseInsuranceNo") = LdrRef("CaseInsuranceNo")
                    drwRef("CaseRefundNo") = LdrRef("CaseRefundNo")
                    drwRef("PaymentNo") = LdrRef("PaymentNo")
                    drwRef("TransferNo") = LdrRef("TransferNo")
                    drwRef("InvoiceTBNo") = LdrRef("InvoiceTBNo")
                    drwRef("InvCRTBNo") = LdrRef("InvCRTBNo")
                    drwRef("ReturnTBNo") = LdrRef("ReturnTBNo")
                    drwRef("ExchangeNo") = LdrRef("ExchangeNo")
                    drwRef("UseGPS") = LdrRef("UseGPS")
                    drwRef("BranchCode") = LdrRef("BranchCode")
                    drwRef("PriceRequest") = LdrRef("PriceRequest")
                    drwRef("Active") = LdrRef("Active")
                End If
            Catch ex As Exception
                blnResult = False
                MessageBox.Show("Could not update sales row!" & vbNewLine & ex.Message, _
                 "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            blnResult = False
        End If
        Return blnResult
    End Function

    Public Sub SalesEntry(ByRef dsRef As DataSet, ByVal NewRecord As Boolean, ByRef RefCode As String)
        ' Errors from creating or showing the dialog are shown under the caption SalesEntry
        ' instead of reaching the caller.
        Try

            Dim dlg As New frmEntrySales_new

            dlg.NewRow = NewRecord
            dlg.SalesNo = RefCode
            ' Only OK leads to a refresh; any other result leaves dsRef as it was.
            If dlg.ShowDialog = DialogResult.OK Then
                ' Read back so the caller's variable and the refresh use the number the dialog
                ' ended with.
                RefCode = dlg.SalesNo
                Call UpdateDataset(dsRef, RefCode, NewRecord)
            End If
            dlg.Dispose()
            dlg.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SalesEntry", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Sub FilterData(ByRef dsRef As DataSet, ByVal Keyword As String)
        ' Prefix match on the number first: keyword 12 gives SalesNo Like '12*'.
        dsRef.Tables("Sales").DefaultView.RowFilter = "SalesNo" & " Like " & "'" & EscapeLikeValue(Keyword) & "*'"
        If dsRef.Tables("Sales").DefaultView.Count = 0 Then
            ' Only when no number starts with the keyword does it switch to a contains match on
            ' the name, SalesName Like '*12*'.
            dsRef.Tables("Sales").DefaultView.RowFilter = "SalesName" & " Like " & "'*" & EscapeLikeValue(Keyword) & "*'"
        End If

    End Sub


End Class
