' Saves the invoice on this form as one header record plus one detail record per grid row, all
' inside a single database transaction opened on TransacObj. Update_Transaction first checks
' permissions and form contents, then builds a TransacHeaderType from the controls, inserts or
' updates it, rewrites the detail rows, and then commits or rolls back. It reads and resets shared
' form state: IsLoading blocks nested saves, NewDocument chooses insert versus update, and the two
' Promotion_Edit flags relax validation and are cleared when the save ends. When the number is
' already taken or the header write fails, it rolls back and offers to retry by calling itself.
Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

#Region "Private Member"
#End Region

    ''' <summary>
    ''' Returns True only after the commit succeeds. Every early Exit Function before an explicit
    ''' assignment leaves the Boolean default, False, so a failed check returns False after showing
    ''' its message.
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        ' IsLoading is set True for the whole save, so a call made while it is still True returns
        ' False at once and does nothing.
        If IsLoading = True Then Exit Function
        Dim bIsComplete As Boolean = False
        ' An existing document needs the Modified permission, and a new one needs Created. Without
        ' it the permission message is shown and nothing is saved.
        If NewDocument = False Then
            'check Permission
            If rGroupPermission.Modified <> RecordPermission.Allow Then
                Call LANRERO.Show_MSG_Permission()
                Exit Function
            End If
        Else
            'check Permission
            If rGroupPermission.Created <> RecordPermission.Allow Then
                Call LANRERO.Show_MSG_Permission()
                Exit Function
            End If
        End If

        Dim msg As String

        ' These business checks run only on a normal save. When either promotion-edit flag is set,
        ' the order-booking, status, total, FOC and discount checks are skipped.
        If Promotion_Edit_Quantity = False AndAlso Promotion_Edit_Discount = False Then
            ' The order booking named in txtRefDocNo blocks the save when its status, trimmed and
            ' upper-cased, is "F".
            If TransacObj.Get_OB_OrderStatus(Me.txtRefDocNo.Text.Trim).Trim.ToUpper.Equals("F") = True Then
                msg = "The order booking document has been used."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "OrderBooking Confirmed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' Only documents whose status label starts with "N" can be saved. Any other status
            ' shows the message with the document number appended on a new line.
            If Strings.Left(lblDocStatus.Text, 1) <> "N" Then
                'Invalid action. You can't save this document.
                msg = "Cannot save the data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) & Chr(13) & Chr(10) & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' A net total or subtotal of zero is rejected, so an empty or fully discounted invoice
            ' cannot be saved on a normal save.
            If CV.Double(Me.lblNetTotal.Text) = 0 OrElse CV.Double(Me.lblSubTotal.Text) = 0 Then
                msg = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            If FOC_Amount_OVER() = True Then
                msg = "InvalidOverFOCAmount"
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "FOC Amount", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            If Discount_OVER() = True Then
                msg = "Invalid discount."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Discount OVER", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                Exit Function
            End If
        End If

        ' "3" is the transaction type code used for every header and detail call in this method.
        ' When the stock-update flag is already set for this document, the method returns False
        ' without any message.
        If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "3") = True Then
            Update_Transaction = False
            Exit Function
        End If

        'check valid data
        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            ' Warehouse, salesperson and customer each need both the typed code and its
            ' description label filled. Focus moves to the code box that failed.
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Function
        End If

        If txtSalesNo.Text = "" OrElse lblSalesDesc.Text = "" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Function
        End If

        If txtCustNo.Text = "" OrElse lblCustName.Text = "" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtCustNo.Focus()
            Exit Function
        End If

        ' A document with no grid rows is refused before any database write.
        If dgvDetail.Rows.Count = 0 Then
            'At least 1 record.
            msg = "At least one record is required."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Optimistic concurrency: the stored modified stamp is compared with lblLastModified.
        ' After a commit that label is refreshed, so the next save from this same form passes this
        ' check.
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "3", lblLastModified.Text.Trim) = True Then
            'Data was modified on another machine.
            msg = "can not save data, because it was saved by another machine."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Under promotion mode "1" the bill discount may not exceed BillDiscount_Current, and the
        ' box is reset to it. Example: with a limit of 50, typing 80 is rejected and the box shows
        ' 50. Under mode "2", any positive discount is checked by Over_BillDiscount instead.
        If Me.Use_35Invoice_Promotion.Equals("1") AndAlso CV.Double(txtBillDiscount.Text) > BillDiscount_Current Then
            msg = "Invalid data."
            MessageBox.Show(LanguageRM.Get_Language(msg), LanguageRM.Get_Language("Over Bill Discount"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtBillDiscount.Text = BillDiscount_Current
            txtBillDiscount.Focus()
            Exit Function
        ElseIf Me.Use_35Invoice_Promotion.Equals("2") AndAlso CV.Double(txtBillDiscount.Text) > 0 Then
            If Over_BillDiscount(CV.Double(txtBillDiscount.Text)) = True Then
                msg = "Invalid data."
                MessageBox.Show(LanguageRM.Get_Language(msg), LanguageRM.Get_Language("Over Bill Discount"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtBillDiscount.Focus()
                Exit Function
            End If
        End If

        'If this document use promotion, then delete all promotion result for edit.
        Dim bEditPromotion As Boolean = False
        ' bEditPromotion is True for every new document under mode "1", and for an existing one
        ' only when a promotion-edit flag is set. It controls skipping free rows and calling
        ' Promotion_Refresh.
        If NewDocument = True Then
            If Me.Use_35Invoice_Promotion.Equals("1") = True Then
                bEditPromotion = True
            End If
        Else
            If Me.Use_35Invoice_Promotion.Equals("1") = True Then
                If Promotion_Edit_Quantity = True OrElse Promotion_Edit_Discount = True Then bEditPromotion = True
            End If
        End If

        Dim req As New Request
        Dim docLib As New DocNumber
        Dim ds As New DataSet
        Dim num As Integer = 0
        Dim tHD As New Transac.TransacHeaderType
        Dim tDT As New Transac.TransacDetailType

        ' The form is disabled and the progress dialog shown before the transaction opens. The
        ' Finally block closes the dialog and re-enables the form on every exit from the Try.
        Me.Enabled = False

        frmProgressDialog.TopMost = True
        frmProgressDialog.Show()
        ' Every header and detail write below belongs to this one transaction, so any failure path
        ' must roll it back.
        TransacObj.BEGIN_TRANS()

        IsLoading = True
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim sDocNo As String

            ' For a new document, the branch code for numbering comes from the salesperson when
            ' one is entered, and otherwise from the warehouse (van).
            If NewDocument = True Then
                Dim branchcode As String = ""
                If txtSalesNo.Text.Trim <> "" Then
                    branchcode = TransacObj.Get_BranchCode(Me.txtSalesNo.Text)
                Else
                    branchcode = VanObj.Get_BranchCode(txtWarehouse.Text)
                End If

                ' The generated number is checked against existing invoices. If it is already
                ' used, the transaction is rolled back and the user may retry; Yes re-runs the
                ' whole method, validation included, and returns that result.
                sDocNo = docLib.Generate_LANRERO_No(branchcode)
                If TransacObj.DocumentExist(sDocNo, CType(TransactionType.CreateInvoice, String)) = True Then
                    '[ขอขอบคุณ]หน้านี้จะปิด เพื่อแก้ปัญหาเลขที่เอกสารตรงกัน
                    'ต้องการยกเลิก และทำรายการนี้ใหม่ หรือไม่?
                    TransacObj.ROLLBACK_TRANS()
                    ' IsLoading must be cleared before the recursive retry, or the guard at the
                    ' top would make the retried call return False immediately.
                    IsLoading = False
                    Cursor.Current = Cursors.Default

                    msg = "Try to save again. Please press 'Yes' button."
                    If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        bIsComplete = Update_Transaction()
                        Update_Transaction = bIsComplete
                        Exit Function
                    Else
                        Update_Transaction = False
                        Exit Function
                    End If
                End If

                'update document number autokey to textbox.
                Me.lblDocNo.Text = sDocNo

                ' An empty generated number is treated as a missing document format. The check
                ' comes after the label assignment, so the label is already blank when the message
                ' shows.
                If sDocNo = "" Then
                    msg = "You must to assign 'Back Office Document Format'."
                    TransacObj.ROLLBACK_TRANS()
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Document Format", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
            End If

            ' The temporary-bill choice is locked once saving starts, because it decides VAT type
            ' and which document type the number is checked against.
            Me.chbTemporaryBill.Enabled = False

            ' For a new document lblDocNo now holds the freshly generated number. Both TransacNo
            ' and DocNo take that value.
            tHD.TransacNo = lblDocNo.Text
            tHD.DocNo = lblDocNo.Text
            tHD.TransacType = "3"
            tHD.DocDate = CV.StringDateEN(dtDocDate.Value)
            tHD.DocTime = LANRERO.CurrentTime
            tHD.SalesNo = txtSalesNo.Text
            tHD.VanNo = txtWarehouse.Text
            tHD.CustNo = txtCustNo.Text
            tHD.DocStatus = "N"
            tHD.RefNo = txtRefDocNo.Text
            tHD.RefDate = CV.StringDateEN(dtRefDocDate.Value)
            tHD.Date1 = ""
            tHD.Date2 = ""
            tHD.OneDay = 0
            tHD.ShipDate = CV.StringDateEN(dtShipDate.Value)
            tHD.Note = txtNote.Text
            tHD.ShipAddr = txtShipTo.Text
            ' BranchNo comes from txtShipTo.Tag only when the ship-to text is not blank. A blank
            ' address stores an empty BranchNo.
            If tHD.ShipAddr.Trim.Length = 0 Then
                tHD.BranchNo = ""
            Else
                tHD.BranchNo = txtShipTo.Tag.ToString()
            End If

            ' Company and branch follow the same priority as numbering: salesperson first,
            ' otherwise warehouse.
            If tHD.SalesNo.Trim <> "" Then
                tHD.CompanyID = TransacObj.Get_CompanyID(tHD.SalesNo)
                tHD.BranchCode = TransacObj.Get_BranchCode(tHD.SalesNo)
            Else
                tHD.CompanyID = VanObj.Get_CompanyID(tHD.VanNo)
                tHD.BranchCode = VanObj.Get_BranchCode(tHD.VanNo)
            End If

            tHD.TotalCoupon = 0
            tHD.Export = 0
            tHD.EndPeriod = 0
            tHD.Approved = 0

            ' A temporary bill is stored as VAT type "NV" with IsTemporary 1. Otherwise the
            ' configured VAT type is used, upper-cased.
            If Me.chbTemporaryBill.Checked = True Then
                tHD.VatType = "NV"
                tHD.IsTemporary = 1
            Else
                tHD.VatType = SysConfObj.GetVatType.ToUpper()
                tHD.IsTemporary = 0
            End If

            tHD.CustDisc = CV.Double(txtBillDiscount.Text)
            tHD.ShopTypeDisc = 0
            tHD.DiscPer = CV.Double(txtDiscPerH.Text)
            ' DiscPerAmt is the percentage part of the manual discount. Example: a manual discount
            ' of 120 with 20 baht entered gives 100.
            tHD.DiscPerAmt = CV.Double(lblManualDiscount.Text) - CV.Double(txtDiscBahtH.Text)
            tHD.DiscBaht = CV.Double(txtDiscBahtH.Text)

            tHD.TotalCoupon = 0.0
            tHD.TotalUseDisc = 0.0
            tHD.TotalBeforeDisc = CV.Double(lblSubTotal.Text)
            ' The amount after discount excludes VAT. Example: a net total of 1070 with VAT of 70
            ' stores 1000.
            tHD.TotalAfterDisc = CV.Double(Me.lblNetTotal.Text) - CV.Double(lblVatTotal.Text)
            tHD.VatTotal = CV.Double(lblVatTotal.Text)
            tHD.NetTotal = CV.Double(lblNetTotal.Text)
            tHD.CreditLimit = 0.0
            tHD.CreditBalance = 0.0
            tHD.SumNetTotal = tHD.NetTotal
            tHD.OverCreditAmt = 0
            tHD.OverCredit = 0

            tHD.Flag1 = "PC"
            ' OrderType is "VS" followed by the customer's pay type. Every detail row copies the
            ' same value.
            tHD.OrderType = "VS" & CustObj.GetPayType(tHD.CustNo)
            tHD.DirectShip = IIf(chbShipByCustomer.Checked = True, 1, 0)
            tHD.UniversalDateTime = LANRERO.UniversalDateTime
            tHD.TimeZone = LANRERO.TimeZone

            ' A new header is inserted only if no document of the matching type (temporary or
            ' invoice) already has this number. A match sets bIsComplete False, which leads to the
            ' rollback prompt below.
            If NewDocument = True Then
                If Me.chbTemporaryBill.Checked = True Then
                    If TransacObj.DocumentExist(tHD.DocNo, CType(TransactionType.CreateTemporary, String)) = True Then
                        bIsComplete = False
                    Else
                        bIsComplete = TransacObj.Insert_TransacHeader(tHD)
                    End If
                Else
                    If TransacObj.DocumentExist(tHD.DocNo, CType(TransactionType.CreateInvoice, String)) = True Then
                        bIsComplete = False
                    Else
                        bIsComplete = TransacObj.Insert_TransacHeader(tHD)
                    End If
                End If
            Else
                bIsComplete = TransacObj.Update_TransacHeader(tHD)
            End If

            ' A failed header write rolls back and offers the same retry-by-recursion prompt as a
            ' duplicated number.
            If bIsComplete = False Then
                TransacObj.ROLLBACK_TRANS()
                IsLoading = False
                Cursor.Current = Cursors.Default

                msg = "Try to save again. Please press 'Yes' button."
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    bIsComplete = Update_Transaction()
                    Update_Transaction = bIsComplete
                    Exit Function
                Else
                    Update_Transaction = False
                    Exit Function
                End If
            End If

            ' An existing document's detail rows are deleted and rewritten in full. For a new
            ' document bIsComplete is still True from the header insert, so the check below
            ' passes.
            If NewDocument = False Then
                bIsComplete = TransacObj.Delete_TransacDetail(lblDocNo.Text, "3")
            End If
            If bIsComplete = False Then
                TransacObj.ROLLBACK_TRANS()
                IsLoading = False
                Cursor.Current = Cursors.Default
                Update_Transaction = bIsComplete
                Exit Function
            End If

            ' iSeq numbers the saved rows from 1 with no gaps, because skipped rows do not advance
            ' it.
            Dim ino As Integer = 0
            Dim iSeq As Integer = 1
            For Each r As DataGridViewRow In dgvDetail.Rows
                ' When bEditPromotion and Promotion_Edit_Quantity are both set, free rows in the
                ' grid are left out of the save. Promotion_Refresh is called after the loop under
                ' bEditPromotion.
                If bEditPromotion = True AndAlso Promotion_Edit_Quantity = True AndAlso CV.Boolean(r.Cells("ColIsFree").Value) = True Then Continue For

                ' One tDT object is reused for every row, so each field is assigned on every pass.
                ' FreeGroupDiscLevel1 is reset to 0 before the "FG" case may overwrite it, so no
                ' value leaks from the previous row.
                tDT.DocNo = lblDocNo.Text
                tDT.TransacType = "3"
                tDT.Seq = CShort(iSeq)
                tDT.ItemCode = CV.String(r.Cells("ColItemCode").Value)
                tDT.IsFree = CV.Bit(r.Cells("ColIsFree").Value)
                tDT.PackSize = CShort(CV.Double(r.Cells("ColUnitFactor").Value))
                tDT.Qty = CV.Integer(r.Cells("ColQty").Value)
                tDT.UnitCode = CV.String(r.Cells("ColUnitCode").Value)
                tDT.UnitFactor = CV.Double(r.Cells("ColUnitFactor").Value)
                tDT.Cost = 0
                tDT.Price = CV.Double(r.Cells("ColPrice").Value)
                tDT.Amount = CV.Double(r.Cells("ColAmount").Value)
                tDT.ItemDisc = CV.Double(r.Cells("ColItemDisc").Value)
                tDT.DiscLevel1 = CV.Double(r.Cells("ColItemDiscPer1").Value)
                tDT.DiscLevel2 = CV.Double(r.Cells("ColItemDiscPer2").Value)
                tDT.DiscLevel3 = CV.Double(r.Cells("ColItemDiscPer3").Value)
                tDT.ItemDiscBaht = CV.Double(r.Cells("ColItemDiscBaht").Value)
                tDT.ItemDiscPerAmt = tDT.ItemDisc - tDT.ItemDiscBaht
                tDT.AvgGroupDisc = 0
                tDT.GroupDiscLevel1 = 0
                tDT.GroupDiscLevel2 = 0
                tDT.GroupDiscLevel3 = 0
                tDT.GroupDiscBaht = 0
                tDT.GroupDiscPerAmt = 0
                tDT.FreeItemDisc = CV.Double(r.Cells("ColOtherDisc").Value)
                tDT.FreeDiscLevel1 = 0
                tDT.FreeDiscLevel2 = 0
                tDT.FreeDiscLevel3 = 0
                tDT.FreeItemDiscBaht = 0
                tDT.FreeItemDiscPerAmt = 0
                tDT.FreeAvgGroupDisc = 0

                tDT.FreeGroupDiscLevel1 = 0 'ciLDT_fd_gross_dis_lvl_1
                tDT.FreeGroupDiscLevel2 = 0 'ciLDT_fd_gross_dis_lvl_2
                tDT.FreeGroupDiscLevel3 = 0 'ciLDT_fd_gross_dis_lvl_3
                tDT.FreeGroupDiscBaht = 0   'ciLDT_fd_gross_dis_baht
                tDT.FreeGroupDiscPerAmt = 0 'ciLDT_fd_gross_dis_baht_per_amt

                tDT.AvgDiscComboSet = 0
                tDT.KeyInQty = CV.Integer(r.Cells("ColQtyCS").Value)
                tDT.AvgCustDisc = CV.Double(r.Cells("ColAvgBillDisc").Value)
                tDT.AvgShopTypeDisc = 0
                tDT.AvgDiscPer = CV.Double(r.Cells("ColAvgDiscPer").Value)
                tDT.AvgDiscBaht = CV.Double(r.Cells("ColAvgDiscBaht").Value)
                tDT.NetAmount = CV.Double(r.Cells("ColNetAmount").Value)
                ' The VAT amount is read from the cell's Tag, not from its displayed Value.
                tDT.VatAmount = CV.Double(r.Cells("ColVatAmount").Tag)
                tDT.Selected = 0
                tDT.FreeBy = CV.String(r.Cells("ColFreeBy").Value)
                tDT.FlagFree = CV.String(r.Cells("ColFlagFree").Value)
                tDT.FreeByPromType = CV.String(r.Cells("ColFreeByPromType").Value)
                tDT.FreeByPromNo = CV.String(r.Cells("ColFreeByPromNo").Value)
                tDT.FreeByPromCode = CV.String(r.Cells("ColFreeByPromCode").Value)
                tDT.FreeByStepNo = CV.Integer(r.Cells("ColFreeByStepNo").Value)
                ' For rows flagged "FG", FreeGroupDiscLevel1 carries the free group quantity
                ' rather than a discount level.
                If tDT.FlagFree.Equals("FG") = True Then
                    tDT.FreeGroupDiscLevel1 = CV.Double(r.Cells("ColFreeGroupQty").Value)
                End If
                tDT.OrderType = tHD.OrderType
                ' SuggestQty stores the row's order-booking sequence from ColOBSeq.
                tDT.SuggestQty = CV.Integer(r.Cells("ColOBSeq").Value)


                ' A result of zero or less from AddTransacDetail rolls back and stops the loop.
                ' bIsComplete then stays False, so no commit happens.
                num = TransacObj.AddTransacDetail(tDT)
                If num <= 0 Then
                    TransacObj.ROLLBACK_TRANS()
                    bIsComplete = False
                    Exit For
                End If
                ' If every row is skipped, bIsComplete keeps its earlier True value and the header
                ' alone is committed.
                bIsComplete = True

                ino += 1
                iSeq += 1
                ' DoEvents lets the progress dialog repaint during long grids while the form stays
                ' disabled.
                Application.DoEvents()
            Next

            ' Promotion_Refresh runs inside the still-open transaction, so its writes are
            ' committed or rolled back together with the rows above.
            If bEditPromotion = True Then
                Promotion_Refresh(tHD.DocNo, tHD.CustNo)
            End If

            If bIsComplete = True Then
                TransacObj.COMMIT_TRANS()
                ' The new modified stamp is read back after the commit so the concurrency check
                ' passes on the next save from this form.
                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "3")

                IsModified = False
                ' The success message appears only on a normal save, not when the call comes from
                ' a promotion edit.
                If Promotion_Edit_Quantity = False AndAlso Promotion_Edit_Discount = False Then
                    frmProgressDialog.TopMost = False
                    msg = "The data have been successfully saved."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If

                ' After the first successful save the document counts as existing. The reference,
                ' warehouse and sales panels are locked so those keys cannot change.
                NewDocument = False
                Me.pnlRef.Enabled = False
                Me.pnlWarehouse.Enabled = False
                Me.pnlSales.Enabled = False

                ' The Approve button is shown and enabled only with the Approved permission.
                If rGroupPermission.Approved = RecordPermission.Allow Then
                    Me.btnApproved.Enabled = True
                    Me.btnApproved.Visible = True
                Else
                    Me.btnApproved.Enabled = False
                    Me.btnApproved.Visible = False
                End If

                If bEditPromotion = True Then
                    NewDocument = False
                    Me.pnlRef.Enabled = False
                    Me.pnlWarehouse.Enabled = False
                    Me.pnlSales.Enabled = False
                    ' After promotions are refreshed, the document is reloaded from the database
                    ' so the grid shows the stored rows.
                    Call Display_Document(lblDocNo.Text, "3")

                End If
            Else
                TransacObj.ROLLBACK_TRANS()
                bIsComplete = False

                MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Any exception rolls back the whole transaction and shows its message. The method
            ' then returns False.
            TransacObj.ROLLBACK_TRANS()
            bIsComplete = False

            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block runs on every exit from the Try, including early returns. Clearing
            ' both promotion flags means the next call runs full validation again.
            IsLoading = False
            Cursor.Current = Cursors.Default

            Promotion_Edit_Quantity = False
            Promotion_Edit_Discount = False

            ' Pauses for two seconds on the UI thread before the progress dialog closes.
            Threading.Thread.Sleep(2000)

            frmProgressDialog.TopMost = False
            frmProgressDialog.Close()

            Me.Enabled = True
        End Try

        ' Early exits inside the Try that assign their own result leave this line unreached, and
        ' their value is returned after the Finally block runs.
        Update_Transaction = bIsComplete

    End Function

End Class
