' Saves and cancels van transfer documents (transaction type "1"), and stages items into the
' detail grid before they are saved. Update_Transaction checks permissions, document status, the
' stock-update state, concurrent edits, the warehouse, volume and the row count. It then writes
' the header, all detail rows, VAT totals and the document counter inside one database transaction
' on TransacObj. Cancel_Document works on a saved document that is still in "N" status; when its
' stock was already posted, it moves quantities back between van and warehouse before the document
' is cancelled. The lookup and add-item handlers fill the entry fields and append grid rows, which
' the save later reads back from the grid.
Partial Public Class frmTransferToVan
    Inherits System.Windows.Forms.Form

#Region "Saving Method"
    Friend Function Update_Transaction() As Boolean
        ' Every early Exit Function leaves the result at the Boolean default, False, so the caller
        ' sees any rejected check as an unsuccessful save.
        If IsLoading = True Then Exit Function

        Dim Success As Boolean = False

        With rGroupPermission
            ' New documents need create permission and existing ones need modify permission;
            ' without it the permission message is shown and nothing is saved.
            If NewDocument = True Then
                If Not .Created = RecordPermission.Allow Then Call LANRERO.Show_MSG_Permission() : Exit Function
            Else
                If Not .Modified = RecordPermission.Allow Then Call LANRERO.Show_MSG_Permission() : Exit Function
            End If
        End With

        ' Only documents whose status text begins with "N" can be saved; any other status ends the
        ' save with a warning that names the document number.
        If Not Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) = "N" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot save the data.") & vbNewLine & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If
        ' Saving continues only when the label holds something other than "Yes" or empty (for
        ' example "No") and the stored stock-update flag for this document is not set; any other
        ' case ends the save with no message.
        If Not (lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "") Then
            If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "1") = True Then
                Exit Function
            End If
        Else
            Exit Function
        End If
        ' Compares the last-modified stamp read at load time with the stored one, so a document
        ' saved meanwhile from another machine is not overwritten.
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "1", lblLastModified.Text.Trim) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("can not save data, because it was saved by another machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If
        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtWarehouse.Focus()
            Exit Function
        End If
        ' The van capacity in lblVolume is checked against the grid total; capacity 10 with a
        ' total of 12, or capacity 0, asks for confirmation, and the user may still save.
        If CV.Double(lblVolume.Text) < CV.Double(lbTotalVolume.Text) OrElse CV.Double(lblVolume.Text) = 0 Then
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The volumn over load.") & vbNewLine & LanguageRM.Get_Language("Do you want to save the data?"), "OverVolume", _
                                      MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Function
        End If

        ' The grid keeps a fixed first row and a trailing blank row, so a count of 2 means no item
        ' rows.
        If DetailGrid.Rows.Count = 2 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If

        Dim Request As New Request
        Dim DocObj As New DocNumber
        Dim DS_Transac As New DataSet
        Dim TransacHeader As New Transac.TransacHeaderType
        Dim TransacDetail As New Transac.TransacDetailType

        If NewDocument Then
            Dim runNo As Short = 0
            Dim DocNo As String
            Dim BranchCode As String = ""

            ' The branch comes from the salesman when one is entered, otherwise from the van; the
            ' header below resolves company and branch in the same order.
            If txtSalesNo.Text.Trim <> "" Then
                BranchCode = TransacObj.Get_BranchCode(txtSalesNo.Text)
            Else
                BranchCode = VanObj.Get_BranchCode(lblVanNo.Text)
            End If

            ' Tries run numbers 1, 2, 3… until GenDocNo returns a number with no existing ToVan
            ' document, so a number already taken is skipped.
            Do
                runNo += 1
                DocNo = DocObj.GenDocNo(BranchCode, DocNumber.TransactionType.ToVanType, True, runNo)
            Loop While TransacObj.DocumentExist(DocNo, DocNumber.TransactionType.ToVanType)

            lblDocNo.Text = DocNo
        End If

        'Get transacdetail of this document
        TransacObj.GetTransacDetailByDocNo(lblDocNo.Text, "1")

        'Begin Transaction
        TransacObj.BEGIN_TRANS()
        ' Everything from here to COMMIT_TRANS runs in the transaction opened above; any exception
        ' rolls it all back in the Catch.
        Try
            If NewDocument = True Then 'New Document
                ' A new document made from a request marks that request "T"; Cancel_Document later
                ' sets it back to "N".
                If txtRefDocNo.Text.Trim <> "" Then
                    Success = Request.Update_RequestStatus(txtRefDocNo.Text, "T")
                End If
            End If

            'Transac Header table
            TransacHeader.DocNo = lblDocNo.Text
            TransacHeader.TransacType = "1"
            TransacHeader.DocDate = CV.StringDateEN(dtDocDate.Value)
            TransacHeader.DocTime = LANRERO.CurrentTime
            TransacHeader.SalesNo = txtSalesNo.Text
            TransacHeader.VanNo = lblVanNo.Text
            TransacHeader.CustNo = ""
            TransacHeader.DocStatus = "N"
            TransacHeader.RefNo = txtRefDocNo.Text
            TransacHeader.RefDate = CV.StringDateEN(dtRefDocDate.Value)
            TransacHeader.Date1 = ""
            TransacHeader.Date2 = ""
            TransacHeader.OneDay = 0

            TransacHeader.TotalCurrentStockVolume = Convert.ToDouble(lbTotalCurrentVolume.Text)
            TransacHeader.TotalRequisVolume = Convert.ToDouble(lbTotalRequisVolume.Text)
            TransacHeader.TotalVolume = Convert.ToDouble(lbTotalVolume.Text)
            TransacHeader.TotalCurrentStockWeight = Convert.ToDouble(lbTotalCurrentWeight.Text)
            TransacHeader.TotalRequisWeight = Convert.ToDouble(lbTotalRequisWeight.Text)
            TransacHeader.GrandTotalWeight = Convert.ToDouble(lbTotalWeight.Text)
            ' Any label value other than "No" is stored as 1.
            TransacHeader.UpdateStk = IIf(lblUpdateStk.Text = "No", 0, 1)
            TransacHeader.Note = txtNote.Text
            If Use_Transporter.Equals("1") Then
                ' With transporters enabled, transporter, province and warehouse codes are joined
                ' with "|" into one field.
                TransacHeader.ShipAddr = txtTransporterCode.Text.Trim & "|" & txtProvinceCode.Text.Trim & "|" & txtWHCode.Text.Trim
            End If

            If TransacHeader.SalesNo.Trim <> "" Then
                TransacHeader.CompanyID = TransacObj.Get_CompanyID(TransacHeader.SalesNo)
                TransacHeader.BranchCode = TransacObj.Get_BranchCode(TransacHeader.SalesNo)
            Else
                TransacHeader.CompanyID = VanObj.Get_CompanyID(TransacHeader.VanNo)
                TransacHeader.BranchCode = VanObj.Get_BranchCode(TransacHeader.VanNo)
            End If
            TransacHeader.TotalCoupon = 0
            TransacHeader.Export = 0
            TransacHeader.EndPeriod = 0
            TransacHeader.Approved = 0
            ' The source warehouse code is stored as FromVanNo, so the transfer goes from the
            ' warehouse to lblVanNo.
            TransacHeader.FromVanNo = txtWarehouse.Text

            TransacHeader.UniversalDateTime = LANRERO.UniversalDateTime
            TransacHeader.TimeZone = LANRERO.TimeZone

            If NewDocument = True Then 'New Document
                Success = TransacObj.Insert_TransacHeader(TransacHeader)
            Else
                Success = TransacObj.Update_TransacHeader(TransacHeader)
            End If

            ' On a failed header write the transaction is rolled back and the user may retry. The
            ' retry calls this method again, which repeats every check and, for a new document,
            ' generates a fresh number.
            If Success = False Then
                TransacObj.ROLLBACK_TRANS()
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                    Success = Update_Transaction()
                    Return Success
                End If
                Exit Function
            End If

            'Transac Detail Table
            If Not NewDocument Then
                ' Existing detail rows are deleted so the grid can be rewritten in full, which
                ' keeps removed grid lines from staying in storage.
                TransacObj.Delete_TransacDetail(lblDocNo.Text, "1")
            End If

            Dim SubNet As Double = 0

            With DetailGrid
                ' Reads only item rows; with Count 5, rows 1 to 3 are saved and the first and
                ' trailing rows are left out.
                For IndexRow As Integer = 1 To .Rows.Count - 2
                    'Fix data
                    TransacDetail.DocNo = lblDocNo.Text
                    TransacDetail.TransacType = "1"
                    TransacDetail.Seq = CShort(.Item(IndexRow, "ColSeq"))
                    TransacDetail.ItemCode = CStr(.Item(IndexRow, "ColItemCode"))

                    ' Fix data
                    TransacDetail.IsFree = 0
                    ' Each value is converted straight from the grid cell, so a cell that cannot
                    ' be converted throws and the whole save rolls back.
                    TransacDetail.SuggestQty = CSng(.Item(IndexRow, "ColSuggestQty"))
                    'Quantity volume
                    TransacDetail.KeyInQty = CInt(.Item(IndexRow, "ColQty"))
                    'StockQTY 
                    TransacDetail.Qty = CInt(.Item(IndexRow, "ColStockQty"))
                    TransacDetail.UnitCode = CStr(.Item(IndexRow, "ColUnitCode"))
                    'UnitFactor
                    TransacDetail.UnitFactor = CSng(.Item(IndexRow, "ColUnitFactor"))
                    'Cost
                    TransacDetail.Cost = CDbl(.Item(IndexRow, "ColCost"))
                    TransacDetail.Price = CDbl(.Item(IndexRow, "ColPrice"))
                    TransacDetail.Amount = CDbl(.Item(IndexRow, "ColAmount"))

                    TransacDetail.CurrentStock = CStr(.Item(IndexRow, "ColCurrentStock"))
                    TransacDetail.CurrentStockVolume = CDbl(.Item(IndexRow, "ColCurrentStockVolume"))
                    TransacDetail.RequisVolume = CDbl(.Item(IndexRow, "ColRequisVolume"))
                    TransacDetail.TotalVolume = CDbl(.Item(IndexRow, "ColTotalVolume"))
                    TransacDetail.CurrentStockWeight = CDbl(.Item(IndexRow, "ColCurrentStockWeight"))
                    TransacDetail.RequisWeight = CDbl(.Item(IndexRow, "ColRequisWeight"))
                    TransacDetail.TotalWeight = CDbl(.Item(IndexRow, "ColTotalWeight"))
                    TransacDetail.RefQty = CInt(.Item(IndexRow, "ColRefQty"))
                    TransacDetail.RefUnitCode = CStr(.Item(IndexRow, "ColRefUnitCode"))
                    TransacDetail.RefUnitFactor = CSng(.Item(IndexRow, "ColRefUnitFactor"))


                    ' SubNet is the sum of line amounts; with no discount step, both totals before
                    ' and after discount start at this sum.
                    SubNet += TransacDetail.Amount

                    TransacObj.AddTransacDetail(TransacDetail)
                Next
            End With

            TransacHeader.TotalBeforeDisc = SubNet
            TransacHeader.TotalAfterDisc = SubNet
            TransacHeader.VatTotal = 0
            TransacHeader.NetTotal = 0

            Dim VatType As String = SysConfObj.GetVatType
            Dim VatRate As Double = SysConfObj.GetVatRate

            ' "IV" treats amounts as VAT-inclusive: SubNet 107 at 7% gives VAT 107×7/107 = 7, net
            ' 107, and TotalAfterDisc 100. Other types add VAT on top: SubNet 100 at 7% gives VAT
            ' 7 and net 107. VAT is rounded to 2 places.
            If VatType.ToUpper = "IV" Then
                TransacHeader.VatTotal = SubNet * (VatRate / (100 + VatRate))
                TransacHeader.VatTotal = LANRERO.CRound(TransacHeader.VatTotal, 2)
                TransacHeader.NetTotal = TransacHeader.TotalAfterDisc

                TransacHeader.TotalAfterDisc -= TransacHeader.VatTotal
            Else
                TransacHeader.VatTotal = SubNet * (VatRate / 100)
                TransacHeader.VatTotal = LANRERO.CRound(TransacHeader.VatTotal, 2)
                TransacHeader.NetTotal = TransacHeader.TotalAfterDisc + TransacHeader.VatTotal
            End If

            'Update Summary Total
            TransacObj.Update_Summary(TransacHeader)

            If NewDocument Then
                ' The document counter moves forward only for new documents and inside the same
                ' transaction, so a rollback leaves it unchanged.
                DocObj.UpdateDocNo(TransacHeader.BranchCode, lblDocNo.Text, DocNumber.TransactionType.ToVanType)
            End If
            TransacObj.COMMIT_TRANS()

            ' Refreshes the stamp used by the concurrent-edit check, so the next save from this
            ' form is not rejected as modified elsewhere.
            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "1")
            IsModified = False
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cleared only after a successful commit, so a failed first save is treated as new
            ' again and gets a new number.
            NewDocument = False

            btnUpdateStk.Enabled = True

            ' Reference, warehouse and salesman panels are locked once saved, because the number,
            ' branch and request link depend on them.
            pnlRef.Enabled = False
            pnlWarehouse.Enabled = False
            pnlSales.Enabled = False

            txtItemCode.Focus()

            btnUpdateStk.Enabled = False

            With rGroupPermission
                'approve
                If .Approved = RecordPermission.Allow Then
                    btnApproved.Enabled = True
                    btnApproved.Visible = True
                Else
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                End If

                'add / delete 
                If .Created = RecordPermission.Allow OrElse .Modified = RecordPermission.Allow Then
                    btnAddItem.Enabled = True
                    btnEditItem.Enabled = True
                    gbStockStatus.Enabled = True
                Else
                    btnAddItem.Enabled = False
                    btnEditItem.Enabled = False
                    gbStockStatus.Enabled = True
                End If

                If .Deleted = RecordPermission.Allow Then
                    btnDeleteItem.Enabled = True
                Else
                    btnDeleteItem.Enabled = False
                End If
            End With

            Success = True
        Catch ex As Exception
            Success = False
            TransacObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Update_Transaction = Success
    End Function

    Friend Function Cancel_Document() As Boolean
        If IsLoading = True Then Exit Function

        Dim Success As Boolean

        With rGroupPermission
            ' Cancelling requires delete permission.
            If Not .Deleted = RecordPermission.Allow Then Call LANRERO.Show_MSG_Permission() : Exit Function
        End With

        Dim objDocNo As New DocNumber
        Dim StockOnVanObj As New StockOnVan
        Dim Request As New Request
        Dim DS_Transac As New DataSet

        'Transaction is used
        If Not TransacObj.DocumentExist(lblDocNo.Text, "1") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The new document cannot be canceled."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        ElseIf Not Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) = "N" Then
            If Not Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) = "N" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot be cancel the document.") & vbNewLine & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If
        ElseIf TransacObj.Get_Export(lblDocNo.Text.Trim, "1") > 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot be cancel the document.") & vbNewLine & CSQ(lblDocNo.Text), "Export status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        ElseIf TransacObj.Get_EndPeriod(lblDocNo.Text.Trim, "1") > 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot be cancel the document.") & vbNewLine & CSQ(lblDocNo.Text), "EndPeriod status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to cancel the document ?") & vbNewLine & CSQ(lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Function
        End If

        ' An unsaved document skips all work, and the method returns False.
        If Not NewDocument Then
            If Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) = "N" Then
                TransacObj.BEGIN_TRANS()

                Dim ItemCode As String = ""
                Dim Qty As Integer = 0

                Try
                    DS_Transac = TransacObj.GetTransacDetailByDocNo(lblDocNo.Text, "1")

                    ' Only when stock was already posted are quantities moved back. Each item's
                    ' full quantity must still be on the van: with Qty 5 and van on-hand 3, the
                    ' cancel stops and everything is rolled back.
                    If lblUpdateStk.Text = "Yes" Then
                        For Each Row As DataRow In DS_Transac.Tables("TransacDetail").Rows
                            ItemCode = CV.String(Row("ItemCode"))
                            Qty = CV.Integer(Row("Qty"))

                            If StockOnVanObj.Get_StockOnVan(lblVanNo.Text, CV.String(Row("ItemCode"))).OnhandQty < Qty Then
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot cancel the document because the goods are not enough to be returned."), "Over Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                TransacObj.ROLLBACK_TRANS()
                                Return False
                            End If
                            ' The same quantity is applied first to the warehouse and then to the
                            ' van, with the first flag reversed between the two calls. A failure
                            ' in either rolls back every item processed so far.
                            Success = StockOnVanObj.Update_OnhandQty(txtWarehouse.Text, ItemCode, Qty, True, True)
                            Success = Success AndAlso StockOnVanObj.Update_OnhandQty(lblVanNo.Text, ItemCode, Qty, False, True)
                            If Not Success Then
                                TransacObj.ROLLBACK_TRANS()
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot cancel the document."), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return False
                            End If
                        Next
                    End If

                    ' The request is reset only if the document itself was cancelled, and it is
                    ' reset in the same transaction.
                    Success = TransacObj.Cancel_Document(lblDocNo.Text, "1")

                    If Success = True And txtRefDocNo.TextLength > 0 Then
                        Request.Update_RequestStatus_Cancel(txtRefDocNo.Text, "N")
                    End If

                    If Success = True Then
                        TransacObj.COMMIT_TRANS()
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("This document has been successfully canceled."), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' After a successful cancel, the form is reset to a blank new document.
                        Call Create_NewDoc()
                    Else
                        TransacObj.ROLLBACK_TRANS()
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot cancel the document."), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Catch ex As Exception
                    TransacObj.ROLLBACK_TRANS()
                    Success = False
                End Try
            End If
        End If

        Cancel_Document = Success
    End Function
#End Region

#Region "New Qty - Add Item Method"

    Private Sub btnLookupItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        If IsLoading = True Then Exit Sub
        ' The warehouse and the salesman/van must be valid before items can be looked up, because
        ' the lookup is limited to them.
        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Warehouse"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtWarehouse.Focus()
            Exit Sub
        End If

        If txtSalesNo.Text = "" OrElse lblSalesDesc.Text = "" OrElse lblVanNo.Text = "" OrElse lblVanDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtSalesNo.Focus()
            Exit Sub
        End If

        Try
            Dim frm As New frmLookupProduct
            ' The lookup searches the source warehouse, passed as VanNo, and not the destination
            ' van.
            frm.VanNo = txtWarehouse.Text
            frm.SalesNo = txtSalesNo.Text
            frm.Tag = "Product"
            frm.LookupFor = txtItemCode.Text
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtItemCode.Text = frm.LookupSelected
                If txtItemCode.TextLength > 0 Then

                    ' Picking an item other than the one being edited assigns the next sequence.
                    ' With header, two items and the blank row, Count is 4, so the sequence is 3.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
                    End If

                    ' GetProductRecord loads the item details; on success focus moves on to
                    ' quantity entry, otherwise back to the code.
                    If GetProductRecord(txtItemCode.Text) Then
                        txtQty.Focus()
                    Else
                        txtItemCode.Focus()
                    End If
                Else
                    txtItemCode.Focus()
                End If
                IsModified = True
            End If

            ' Called after the dialog returns whatever the user chose, so a cancelled lookup also
            ' frees the form.
            frm.Dispose()
            frm.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        If IsLoading = True Then Exit Sub

        ' Checks run in order: item code and description, then empty quantity, then negative
        ' quantity. Zero passes.
        If txtItemCode.Text.Trim = "" OrElse lbItemDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Item Code"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtItemCode.Focus()
            Exit Sub
        Else
            If txtQty.Text.Trim = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtQty.Focus()
                Exit Sub
            Else
                If CV.Integer(txtQty.Text.Trim) < 0 Then
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Nagative Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtQty.Focus()
                    Exit Sub
                End If
            End If
        End If
        txtItemCode.Text = txtItemCode.Text.ToString.ToUpper

        ' LoadedForm is False while the entry fields are cleared and is set back to True at the
        ' end in every case, whether or not the row was added.
        If AddItemToDetailGrid() Then
            LoadedForm = False
            ' Recalculates the grid totals that the save compares against van capacity.
            SumVolume()
            txtQty.Text = ""
            lbItemDesc.Text = ""
            lbPrice.Text = ""
            txtItemCode.Text = ""
            ComboUnit.DataSource = Nothing
            lblCurrentStock.Text = ""
            lbCurrentVolume.Text = ""
            lbItemVolume.Text = ""
            lbCurrentWeight.Text = ""
            lbItemWeight.Text = ""
            lblWHStock.Text = ""
            lblRequestAll.Text = ""
            lblRequestQty.Text = ""
            lblCoverageDay.Text = "N/A"

            IsModified = True

            _Edit_ItemCode = ""
            ' Leaves edit mode, so the next lookup counts as a new item.
            gbStockStatus.Enabled = False

            ' Sets up the sequence for the next row from the new row count.
            lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)

            txtItemCode.Focus()
        End If
        LoadedForm = True
    End Sub

#End Region

End Class
