' Event handlers for a transaction-viewing form: clicking a header grid loads its detail views and
' stores the row's customer number and coordinates in the form-level SelectedCustomer,
' SelectedLatitude and SelectedLongitude fields, which btnViewMap_Click later reads to open a map.
' Order bookings are cancelled through SalesOrder.Cancel_OB after a confirmation, then the booking
' grid is reloaded. A one-time customer row is turned into a real customer by opening
' frmEntryCustomer, then moving the related transactions with Update_Transaction, then updating
' the one-time record and photo, and finally reloading three grids. Show_StringQty turns a base
' quantity into a multi-unit string. Most handlers catch every exception, either silently or with
' a message box.
Partial Public Class frmViewTransaction
    Inherits System.Windows.Forms.Form

#Region "RewardTransHeaderGrid"
    ''' <summary>
    ''' Reads the current row rather than an event row index, so a click that leaves no current row
    ''' throws, and the empty Catch swallows it and shows no detail.
    ''' </summary>
    Private Sub RewardTransHeaderGrid_Click(sender As System.Object, e As System.EventArgs) Handles RewardTransHeaderGrid.Click
        Try
            With RewardTransHeaderGrid

                ' Detail rows are looked up by both the reward sales number and the document
                ' number of the clicked row.
                Show_RewardTransDetail( _
                    CV.String(.Item("ColRewardSalesNo", .CurrentRow.Index).Value), _
                    CV.String(.Item("ColRewardDocNo", .CurrentRow.Index).Value))

            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region


#Region "OrderHeaderGrid"
    Private Sub OrderHeaderGrid_CellClick1(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OrderHeaderGrid.CellClick
        Try
            Dim xSalesNo As String
            Dim xDocNo As String

            With OrderHeaderGrid
                ' The detail and coupon views are keyed by the row's ColDocNo value. The variable
                ' is then reloaded with ColSalesNo because the signature lookup takes the sales
                ' number and the document number as separate arguments.
                xSalesNo = CV.String(.Item("ColDocNo", e.RowIndex).Value)
                ShowSalesDetail(xSalesNo)
                ShowSalesDetailCoupon(xSalesNo)
                xSalesNo = CV.String(.Item("ColSalesNo", e.RowIndex).Value)
                xDocNo = CV.String(.Item("ColDocNo", e.RowIndex).Value)
                Show_Order_Signature(xSalesNo, xDocNo)
                ' sender is typed Object, so these are late-bound calls on the grid. The location
                ' comes from CurrentRow, while the detail lookups above use e.RowIndex.
                SelectedCustomer = sender.CurrentRow.Cells("ColCustNo").Value
                SelectedLatitude = sender.CurrentRow.Cells("ColSalesTransactionLatitude").Value
                SelectedLongitude = sender.CurrentRow.Cells("ColSalesTransactionLongitude").Value
            End With

        Catch ex As Exception

        End Try
    End Sub

    Private Sub OrderHeaderGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OrderHeaderGrid.CellContentClick

    End Sub
#End Region

#Region "PDA"

    Private Sub rdoLastModifiedDate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoLastModified.CheckedChanged

    End Sub

    Private Sub rdoDocument_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoDocument.CheckedChanged

    End Sub

    ''' <summary>
    ''' Both radio buttons reload the PDA list on Click, not CheckedChanged, so the current choice
    ''' is read when ShowPDATransaction runs.
    ''' </summary>
    Private Sub rdoLastModified_Click(sender As Object, e As EventArgs) Handles rdoLastModified.Click
        Try
            Call ShowPDATransaction()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rdoDocument_Click(sender As Object, e As EventArgs) Handles rdoDocument.Click
        Try
            Call ShowPDATransaction()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MustSellHeaderGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles MustSellHeaderGrid.CellContentClick

    End Sub

    Private Sub MustSellHeaderGrid_Click(sender As Object, e As EventArgs) Handles MustSellHeaderGrid.Click
        Try
            With MustSellHeaderGrid
                ' Must-sell detail is keyed only by the order number of the current row. A missing
                ' current row throws and is swallowed.
                Show_MustSell_Detail( _
                    CV.String(.Item("ColOrderNoMustSell", .CurrentRow.Index).Value))
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Splits a base quantity into unit counts by greedy integer division over the rows from
    ''' GetUnitOfItemByUnitFactor, taken in the order they arrive. Example with factors 12 then 1
    ''' and iQty = 27: 27 \ 12 = 2, leaving 27 - 24 = 3; then 3 \ 1 = 3, giving "2 &lt;unit&gt;  3
    ''' &lt;unit&gt;  ". Row order matters, because a factor-1 row met first absorbs the whole
    ''' amount. The result is written to the ByRef argument and also returned.
    ''' </summary>
    Private Function Show_StringQty(ByRef StringQty As String, ByVal iItemCode As String, ByVal iQty As Integer) As String
        Dim _DS As New DataSet
        Dim _UnitFactor As New UnitOfItem
        Dim intModQuantity As Integer = 0
        Dim intDivideQuantity As Integer = 0
        Dim _Row As DataRow
        Try
            StringQty = ""
            ' The running remainder keeps the sign of iQty. VB's \ truncates toward zero, so -27
            ' gives -2 and then -3, and Math.Abs prints each count without a sign.
            intModQuantity = iQty
            _DS = _UnitFactor.GetUnitOfItemByUnitFactor(iItemCode, Math.Abs(iQty))
            For Each _Row In _DS.Tables("UnitOfItem").Rows

                ' Once the remainder reaches zero, later units are skipped. iQty = 0 therefore
                ' yields an empty string.
                If intModQuantity <> 0 Then
                    ' A UnitFactor of 0 makes this division throw, which sends control to the
                    ' Catch fallback.
                    intDivideQuantity = CInt(intModQuantity \ CLng(CV.Double(_Row("UnitFactor"))))
                    If Math.Abs(intDivideQuantity) > 0 Then
                        StringQty = StringQty + Math.Abs(intDivideQuantity).ToString + " " + CV.String(_Row("UnitName")) + "  "
                        intModQuantity = CInt(intModQuantity - (intDivideQuantity * CV.Double(_Row("UnitFactor"))))
                    End If
                End If

            Next

            ' A negative quantity is shown in parentheses instead of with a minus sign, e.g. " ( 2
            ' <unit>  3 <unit>   ) ".
            If iQty < 0 Then
                StringQty = " ( " + StringQty + " ) "
            End If

        Catch ex As Exception
            ' Any failure, such as a missing table or a bad factor, falls back to the plain number
            ' with the same parentheses rule, e.g. -27 becomes " ( -27 ) ".
            If iQty < 0 Then
                StringQty = " ( " + iQty.ToString("###0") + " ) "
            Else
                StringQty = iQty.ToString("###0")
            End If
        End Try

        Return StringQty

    End Function

    Private Sub ClearWorkingGrid()
        ' Removes rows 1 through Count - 2, keeping the first row and the last row. With 5 rows it
        ' removes 3 (indexes 1, 2 and 3). With fewer than two rows the count is negative, which
        ' RemoveRange rejects.
        WorkingGrid.Rows.RemoveRange(1, WorkingGrid.Rows.Count - 2)
    End Sub

#End Region

    Private Sub txtSalesNo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalesNo.TextChanged
    End Sub

#Region "Order Detail Grid"
    Private Sub OrderDetailGrid_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OrderDetailGrid.CellClick

    End Sub

    Private Sub OrderDetailGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OrderDetailGrid.CellContentClick

    End Sub

    Private Sub OrderDetailCouponGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OrderDetailCouponGrid.CellContentClick

    End Sub
#End Region

#Region "Order Booking Grid"

    Private Sub OBHeaderGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OBHeaderGrid.CellContentClick

    End Sub

    Private Sub btnCancel_OrderBooking_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel_OrderBooking.Click
        ' Works only on the first selected row. Status "C" marks a booking as already cancelled.
        If OBHeaderGrid.SelectedRows.Count > 0 Then
            Dim intSelectedRowsIndex As Integer = OBHeaderGrid.SelectedRows(0).Index
            Dim msg As String
            ' check document is already cancel?
            If OBHeaderGrid.Rows(intSelectedRowsIndex).Cells("ColOrderStatus").Value = "C" Then
                ' Disables the button so the cancelled booking cannot be submitted again while it
                ' stays selected.
                btnCancel_OrderBooking.Enabled = False
                msg = "This document has been successfully canceled."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), _
                                "Cancel", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1)
            Else
                '   Do you want to cancel the document ?
                msg = "Do you want to cancel the document ?"
                ' The prompt appends cell 2 of the row, passed through CSQ, so the user sees which
                ' document will be cancelled. No is the default button.
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) & vbCrLf & _
                                              CSQ(OBHeaderGrid.SelectedRows(0).Cells(2).Value), _
                                "Cancel OB", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    '---------------------------------------
                    If New SalesOrder().Cancel_OB(CV.String(OBHeaderGrid.SelectedRows(0).Cells(1).Value), CV.String(OBHeaderGrid.SelectedRows(0).Cells(2).Value)) = True Then
                        ' Cells 1 and 2 are read by position, so reordering the grid's columns
                        ' changes what Cancel_OB receives. Nothing is shown when Cancel_OB returns
                        ' False.
                        msg = "This document has been successfully canceled.."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), _
                                        "Cancel", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information, _
                                        MessageBoxDefaultButton.Button1)
                        ' Reloads the bookings to show the new status, then reselects by the same
                        ' index. This relies on the reloaded grid keeping the row at that
                        ' position.
                        Call ShowOBHeader(chkAllSales.Checked, txtSalesNo.Text)
                        OBHeaderGrid.Rows(intSelectedRowsIndex).Selected = True
                    End If
                Else
                    Exit Sub
                End If ' MSG YesNo
            End If 'already cancel
        End If 'SelectedRows
    End Sub

#End Region

#Region "One time "



    Private Sub OneTimeGrid_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OneTimeGrid.CellClick
        Try
            ' Only CustomerIssueGrid and this handler pass the values through CV.String. The
            ' coordinates here go into the shared fields used by btnViewMap_Click.
            SelectedCustomer = CV.String(sender.CurrentRow.Cells("ColOneTimeRefCustomer").Value)
            SelectedLatitude = sender.CurrentRow.Cells("ColCustOneTimeLatitude").Value
            SelectedLongitude = sender.CurrentRow.Cells("ColCustOneTimeLongitude").Value
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Selected Location")
        End Try
    End Sub
    Private Sub OneTimeGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OneTimeGrid.CellContentClick

    End Sub

    Private Sub OneTimeGrid_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OneTimeGrid.CellDoubleClick
    End Sub

#End Region


#Region "OBHeadergrid"
    Private Sub OBHeaderGrid_Click(sender As Object, e As EventArgs) Handles OBHeaderGrid.Click
        ' Keeps the cancel button in step with the selected booking's status, enabling it for
        ' anything other than "C".
        If OBHeaderGrid.SelectedRows.Count = 0 Then Exit Sub
        Dim intSelectedRowsIndex As Integer = OBHeaderGrid.SelectedRows(0).Index
        ' check document is already cancel?
        If OBHeaderGrid.Rows(intSelectedRowsIndex).Cells("ColOrderStatus").Value = "C" Then
            btnCancel_OrderBooking.Enabled = False
        Else
            btnCancel_OrderBooking.Enabled = True
        End If
    End Sub
#End Region


    Private Sub txtTotalSalesQty_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTotalSalesQty.TextChanged

    End Sub

    Private Sub RefundHeaderGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CNHeaderGrid.CellContentClick

    End Sub

    Private Sub PaymentHeaderGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PaymentHeaderGrid.CellContentClick

    End Sub

    Private Sub GridCountStkHeader_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCountStkHeader.CellContentClick

    End Sub

    Private Sub CCHeaderGrid_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CCHeaderGrid.CellClick
        ' Row index -1 is the column header row, which has no data to show.
        If e.RowIndex = -1 Then Exit Sub

        With CCHeaderGrid
            Call ShowCCDetail(CV.String(.Item("dgcolCountNo", e.RowIndex).Value))
            ' The customer comes from an auto-named column, while the coordinates come from
            ' CurrentRow, not from e.RowIndex.
            SelectedCustomer = CV.String(.Item("DataGridViewTextBoxColumn231", e.RowIndex).Value)
            SelectedLatitude = sender.CurrentRow.Cells("ColCallCardLatitude").Value
            SelectedLongitude = sender.CurrentRow.Cells("ColCallCardLongitude").Value
        End With
    End Sub

    Private Sub btnSavetoCustomer_Click(sender As System.Object, e As System.EventArgs) Handles btnSavetoCustomer.Click
        ' An empty one-time grid has no current row to read, so it is refused before anything else
        ' runs.
        If OneTimeGrid.RowCount = 0 Then
            Dim msg1 = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg1), _
                           "OneTimeGrid", _
                           MessageBoxButtons.OK, _
                           MessageBoxIcon.Error, _
                           MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        '------------------------------------------------
        Try
            Dim xSalesNo As String
            Dim xDocNo As String
            Dim xCustNo As String = ""
            Dim xSaveToCustomer As Boolean
            xSalesNo = OneTimeGrid.Item("ColSalesNo_OneTime", OneTimeGrid.CurrentRow.Index).Value
            xDocNo = OneTimeGrid.Item("ColInvNo_OneTime", OneTimeGrid.CurrentRow.Index).Value
            xCustNo = CV.String(OneTimeGrid.Item("ColOneTimeRefCustomer", OneTimeGrid.CurrentRow.Index).Value)
            Try
                ' A flag that cannot be converted counts as not yet saved, so the conversion never
                ' blocks the flow.
                xSaveToCustomer = CV.Boolean(OneTimeGrid.Item("ColOneTimeToCustomer", OneTimeGrid.CurrentRow.Index).Value)
            Catch ex As Exception
                xSaveToCustomer = False
            End Try
            ' A row already flagged as saved to a customer is refused, so the same one-time
            ' customer is not converted twice.
            If xSaveToCustomer Then
                Dim msg1 = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg1), _
                               "To Customer", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.None, _
                               MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Dim bOneTimeCreateFromDocument As Boolean = False
            Dim sDocument As String = ""
            Dim trans As New Transac
            ' The invoice check runs first, so a document found as both is treated as "INVOICE".
            ' Only a found document has its transactions moved. The one-time record and photo are
            ' updated in both branches, in the first only once the move has succeeded.
            If trans.Exist_Document_OneTime(xSalesNo, xDocNo, "3") Then
                bOneTimeCreateFromDocument = True
                sDocument = "INVOICE"
            Else
                If trans.Exist_Order_Document_OneTime(xSalesNo, xDocNo) Then
                    bOneTimeCreateFromDocument = True
                    sDocument = "ORDER"
                Else
                    bOneTimeCreateFromDocument = False
                End If
            End If
            '----------------------------------------------------
            If bOneTimeCreateFromDocument Then
                ' Both branches open the same entry form, pre-filled as a new row from the
                ' one-time record.
                With New frmEntryCustomer

                    .CustNo = xCustNo
                    .NewRow = True
                    .CreateFromOneTime = True
                    .SalesNo = xSalesNo
                    .DocNo = xDocNo
                    ' The entry form supplies two numbers: New_CustNo is written into the moved
                    ' transactions, and Ref_CustNo is stored on the one-time record and photo.
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The one-time record and photo change only if every transaction update
                        ' succeeded. The grids reload after any OK, even if the move failed.
                        If Update_Transaction(sDocument, xSalesNo, xDocNo, .New_CustNo) Then
                            Call Update_Customer_OneTime(xSalesNo, xDocNo, .Ref_CustNo)
                            Call Update_Customer_Photo(xSalesNo, .Ref_CustNo, xDocNo)
                        End If
                        Call ShowCustomerOneTime(chkAllSales.Checked, Me.txtSalesNo.Text.Trim)
                        Call ShowSalesHeader(chkAllSales.Checked, Me.txtSalesNo.Text.Trim)
                        Call ShowOBHeader(chkAllSales.Checked, Me.txtSalesNo.Text.Trim)
                    End If
                    .Dispose()
                    .Close()
                End With
            Else
                With New frmEntryCustomer
                    .NewRow = True
                    .CustNo = xCustNo
                    .CreateFromOneTime = True
                    .SalesNo = xSalesNo
                    .DocNo = xDocNo
                    ' With no matching invoice or order there are no transactions to move, so only
                    ' the one-time record and photo are updated.
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Call Update_Customer_OneTime(xSalesNo, xDocNo, .Ref_CustNo)
                        Call Update_Customer_Photo(xSalesNo, .Ref_CustNo, xDocNo)
                        Call ShowCustomerOneTime(chkAllSales.Checked, Me.txtSalesNo.Text.Trim)
                        Call ShowSalesHeader(chkAllSales.Checked, Me.txtSalesNo.Text.Trim)
                        Call ShowOBHeader(chkAllSales.Checked, Me.txtSalesNo.Text.Trim)
                    End If
                    .Dispose()
                    .Close()
                End With
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSavetoCustomer")
        End Try
    End Sub

#Region " Script "
    ''' <summary>
    ''' Moves every record tied to a one-time document to the new customer number. Returns True only
    ''' if no call threw. On an exception it shows the message and returns False.
    ''' </summary>
    Private Function Update_Transaction(ByVal xDocOneTime As String, _
                                        ByVal xSalesNo As String, _
                                        ByVal xDocNo As String, _
                                        ByVal xnew_custno As String) As Boolean
        Dim ret As Boolean = False
        Dim trans As New Transac
        Try
            ' Read before any update, so the outstanding-balance call gets the customer number as
            ' it stood before the move.
            Dim sCustNo As String = trans.Get_CustNo(xDocNo, xSalesNo)
            If xDocOneTime.ToUpper = "INVOICE" Then
                trans.Update_Transac_Header_CustNo_From_OneTime(xSalesNo, xDocNo, xnew_custno)
                trans.Update_Outstanding_CustNo_From_OneTime(sCustNo, xDocNo, xnew_custno)
                trans.Update_PaymentHeader_CustNo_From_OneTime(xSalesNo, xDocNo, xnew_custno)
                trans.Update_OrderHeader_CustNo_From_Invoice(xDocNo, xnew_custno)
                ' The invoice may also carry a separate sales invoice number. That header is moved
                ' too, but only when the lookup returns a non-blank value.
                Dim sInvNo As String = trans.Get_SalesInvoiceNo(xSalesNo, xDocNo)
                If sInvNo.Trim.Length > 0 Then
                    trans.Update_Transac_Header_CustNo_From_OneTime(xSalesNo, sInvNo, xnew_custno)
                End If
            Else
                trans.Update_OrderHeader_CustNo_From_OneTime(xSalesNo, xDocNo, xnew_custno)
                ' For an order, the invoice, outstanding and payment records are moved only when
                ' some document refers back to this order number.
                If trans.Exist_RefNo(xDocNo) Then
                    trans.Update_Transac_Header_CustNo_From_OrderBooking(xDocNo, xnew_custno)
                    trans.Update_Outstanding_CustNo_From_OrderBooking(xDocNo, xnew_custno)
                    trans.Update_PaymentHeader_CustNo_From_OrderBooking(xDocNo, xnew_custno)
                End If
            End If
            ret = True

        Catch ex As Exception
            ret = False
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Delegates to CustOneTime.Update_ToCustomer and reports any exception in a message box. The
    ''' caller ignores the return value.
    ''' </summary>
    Private Function Update_Customer_OneTime(ByVal xSalesNo As String, ByVal xDocNo As String, ByVal xRefCustNo As String) As Boolean
        Dim ret As Boolean = False
        Dim _Onetime As New CustOneTime
        Try
            _Onetime.Update_ToCustomer(xSalesNo, xDocNo, xRefCustNo)

        Catch ex As Exception
            ret = False
            MessageBox.Show(ex.Message, "Update_Customer_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' The argument order is sales number, customer, document, unlike Update_Customer_OneTime.
    ''' Errors are reported in a message box, not rethrown.
    ''' </summary>
    Private Function Update_Customer_Photo(ByVal xSalesNo As String, ByVal xCustNo As String, ByVal xDocNo As String) As Boolean
        Dim ret As Boolean = False
        Dim img As New CustomerPhoto
        Try
            img.Update_Export(xSalesNo, xCustNo, xDocNo)
        Catch ex As Exception
            ret = False
            MessageBox.Show(ex.Message, "Update_Customer_Photo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return ret
    End Function

#End Region

    Private Sub btnLoadData_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadData.Click
        ' Unlike the radio-button handlers, this call has no Try, so an exception from
        ' ShowPDATransaction is not caught here.
        Call ShowPDATransaction()
    End Sub

    Private Sub btnViewMap_Click(sender As System.Object, e As System.EventArgs) Handles btnViewMap.Click
        Try
            ' Both coordinates must have been set by an earlier grid click. Until then they fail
            ' this check.
            If SelectedLatitude = "" Or SelectedLongitude = "" Then
                Dim msg1 = "The latitude and longitude are invalid."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg1), _
                               "Location", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Error, _
                               MessageBoxDefaultButton.Button1)
            Else
                ' SelectedCustomer is whatever the last grid click set. A click in OneTimeGrid
                ' sets it to the row's reference customer.
                Call CustomerObj.GetCoordinate(SelectedCustomer, SelectedLatitudeCustomer, SelectedLongitudeCustomer)
                ' If the selected customer has no stored coordinates, the map shows only the
                ' clicked point. Otherwise it asks for directions from that point to the
                ' customer's stored location.
                If SelectedLatitudeCustomer.Trim.Length = 0 Then
                    Process.Start(URL_Map & "place/'" & SelectedLatitude & "," & SelectedLongitude & "'")
                Else
                    Process.Start(URL_Map & "dir/'" & SelectedLatitude & "," & SelectedLongitude & "'/'" & SelectedLatitudeCustomer & "," & SelectedLongitudeCustomer & "'")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnViewMap_Click")
        End Try
    End Sub

    Private Sub GPSCustomerGrid_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GPSCustomerGrid.CellClick
        Try
            ' Sets the same shared fields as the other grids, so the map button uses whichever
            ' grid was clicked last.
            SelectedCustomer = sender.CurrentRow.Cells("ColCustNo_GPS").Value
            SelectedLatitude = sender.CurrentRow.Cells("ColCustomerGPSLatitude").Value
            SelectedLongitude = sender.CurrentRow.Cells("ColCustomerGPSLongitude").Value
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Selected Location")
        End Try
    End Sub

    Private Sub GPSCustomerGrid_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GPSCustomerGrid.CellContentClick

    End Sub

    Private Sub CustomerIssueGrid_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CustomerIssueGrid.CellClick
        Try
            ' The coordinates are converted with CV.String before they are stored, while the
            ' customer number is assigned from the cell value directly.
            SelectedCustomer = sender.CurrentRow.Cells("ColCustNo_Issue").Value
            SelectedLatitude = CV.String(sender.CurrentRow.Cells("ColCustomerIssueLatitude").Value)
            SelectedLongitude = CV.String(sender.CurrentRow.Cells("ColCustomerIssueLongitude").Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Selected Location")
        End Try
    End Sub
End Class
