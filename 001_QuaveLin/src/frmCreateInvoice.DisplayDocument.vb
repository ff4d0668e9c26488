' Loads a saved document, found by number and transaction type, into the invoice form for viewing
' or further editing. Display_Document reads the first header row and locks the editing controls
' according to DocStatus. It then fills the header fields and totals and rebuilds dgvDetail with
' one row per detail record. Last, it sets the approval button and the temporary-bill check box.
' The Finally block runs on every path, including the early exit when no header exists and any
' caught error, so the edit flags, cursor, progress dialog and form enablement are always
' restored.
Imports System.Data.SqlClient
Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

    ' ****************************************************************************************************
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)
        Cursor.Current() = Cursors.WaitCursor
        ' LoadedForm stays False for the whole load and is set back to True only in the Finally
        ' block, so it marks the load on the success, early-exit and error paths alike.
        LoadedForm = False
        ' The progress dialog is made topmost while the load runs; the Finally block clears
        ' TopMost and closes it.
        frmProgressDialog.TopMost = True
        frmProgressDialog.Show()

        Try
            Dim DS_Transac_Header As New DataSet
            Dim DS_Transac_Detail As New DataSet
            Dim DR_Transac_Header As DataRow
            Dim DR_Transac_Detail As DataRow
            Dim Seq As Short

            'Show Transac_Header 
            DS_Transac_Header = TransacObj.GetTransacHeaderByDocNo(DocumentNo, TransactionType)
            ' Only row 0 of TransacHeader is used. With zero rows the user gets an error message
            ' and the Exit Sub still passes through Finally.
            If DS_Transac_Header.Tables("TransacHeader").Rows.Count > 0 Then
                DR_Transac_Header = DS_Transac_Header.Tables("TransacHeader").Rows(0)

                If CV.Bit(DR_Transac_Header.Item("Export")) = 1 Then
                    lblExportStatus.Text = "Yes"
                Else
                    lblExportStatus.Text = "No"
                End If

                ' Any status other than "N" locks every editing panel; only status "D" turns on
                ' btnChangeStatus, and other locked statuses turn it off.
                If CV.String(DR_Transac_Header.Item("DocStatus")) <> "N" Then
                    pnlRef.Enabled = False
                    pnlWarehouse.Enabled = False
                    pnlSales.Enabled = False
                    gbProduct.Enabled = False
                    btnEditItem.Enabled = False
                    btnDeleteItem.Enabled = False
                    pnlBillDiscountH.Enabled = False
                    pnlManualDiscountH.Enabled = False
                    btnApplyDisc.Enabled = False
                    btnApplyDisc.Visible = False
                    pnlDirectShip.Enabled = False
                    pnlShipping.Enabled = False
                    pnlNote.Enabled = False
                    If CV.String(DR_Transac_Header.Item("DocStatus")) = "D" Then
                        btnChangeStatus.Enabled = True
                    Else
                        btnChangeStatus.Enabled = False
                    End If
                Else
                    ' Status "N" re-enables only the item buttons; panels disabled by an earlier
                    ' locked document are not re-enabled here and keep whatever state they already
                    ' had.
                    btnEditItem.Enabled = True
                    btnDeleteItem.Enabled = True
                    btnChangeStatus.Enabled = False
                End If

                lblLastModified.Text = TransacObj.GetTransac_Modified(DocumentNo, TransactionType)

                lblDocNo.Text = CV.String(DR_Transac_Header.Item("DocNo"))
                ' A date that RevertDateFormat cannot convert is swallowed, leaving the picker at
                ' its previous value instead of aborting the load.
                Try
                    dtDocDate.Value = RevertDateFormat(CStr(DR_Transac_Header.Item("DocDate")))
                Catch ex As Exception

                End Try
                txtRefDocNo.Text = CV.String(DR_Transac_Header.Item("RefNo"))

                ' RefDate is optional: when it is DBNull or empty, dtRefDocDate keeps whatever
                ' value it already had.
                If IsDBNull(DR_Transac_Header.Item("RefDate")) = False AndAlso CV.String(DR_Transac_Header.Item("RefDate")) <> "" Then
                    Try
                        dtRefDocDate.Value = RevertDateFormat(CStr(DR_Transac_Header.Item("RefDate")))
                    Catch ex As Exception

                    End Try
                End If

                Try
                    dtShipDate.Value = RevertDateFormat(CStr(DR_Transac_Header.Item("ShipDate")))
                Catch ex As Exception

                End Try
                txtShipTo.Text = CV.String(DR_Transac_Header.Item("ShipAddr"))
                ' The Tag carries the branch number that goes with the displayed ship-to address.
                txtShipTo.Tag = CV.String(DR_Transac_Header.Item("BranchNo"))
                chbShipByCustomer.Checked = IIf(CV.Bit(DR_Transac_Header.Item("DirectShip")) = 1, True, False)

                txtSalesNo.Text = CV.String(DR_Transac_Header.Item("SalesNo"))
                Show_SalesInfo(txtSalesNo.Text, True, "")

                ' Unlike the CV helpers, CStr on a DBNull CustNo raises an exception, which lands
                ' in the outer Catch.
                Show_CustomerInfo(CStr(DR_Transac_Header.Item("CustNo")))

                ' CChar passes only the first character of DocStatus to ShowDocStatusDesc.
                lblDocStatus.Text = ShowDocStatusDesc(CChar(DR_Transac_Header.Item("DocStatus")))

                ' Volumes and weights are shown with four decimals, e.g. 1.5 becomes "1.5000".
                lbTotalCurrentVolume.Text = Format(CV.Double(DR_Transac_Header.Item("TotalCurrentStockVolume")), "0.0000")
                lbTotalRequisVolume.Text = Format(CV.Double(DR_Transac_Header.Item("TotalRequisVolume")), "0.0000")
                lbTotalVolume.Text = Format(CV.Double(DR_Transac_Header.Item("TotalVolume")), "0.0000")

                lbTotalCurrentWeight.Text = Format(CV.Double(DR_Transac_Header.Item("TotalCurrentStockWeight")), "0.0000")
                lbTotalRequisWeight.Text = Format(CV.Double(DR_Transac_Header.Item("TotalRequisweight")), "0.0000")
                lbTotalWeight.Text = Format(CV.Double(DR_Transac_Header.Item("GrandTotalWeight")), "0.0000")

                txtWarehouse.Text = CV.String(DR_Transac_Header.Item("VanNo"))
                lblWarehouse.Text = VanObj.Get_WarehouseName(txtWarehouse.Text)

                txtNote.Text = CV.String(DR_Transac_Header.Item("Note"))

                ' The van check box is ticked only when it is visible and the loaded code is not a
                ' warehouse according to VanObj.IsWarehouse; a hidden box is always cleared.
                If chbSelectVan.Visible Then
                    If VanObj.IsWarehouse(txtWarehouse.Text) Then
                        chbSelectVan.Checked = False
                    Else
                        chbSelectVan.Checked = True
                    End If
                Else
                    chbSelectVan.Checked = False
                End If

                ' Runs after chbSelectVan is set so the warehouse and van display matches the
                ' loaded code.
                Show_Warehouse_and_Van()

                lblSubTotal.Text = CV.Double(DR_Transac_Header.Item("TotalBeforeDisc")).ToString("#,##0.00")

                ' BillDiscount_Current is read again in the Finally block to decide whether
                ' txtBillDiscount stays editable, e.g. CustDisc 30 plus ShopTypeDisc 20 gives 50.
                BillDiscount_Current = CV.Double(DR_Transac_Header.Item("CustDisc")) + CV.Double(DR_Transac_Header.Item("ShopTypeDisc"))

                txtBillDiscount.Text = (CV.Double(DR_Transac_Header.Item("CustDisc")) + CV.Double(DR_Transac_Header.Item("ShopTypeDisc"))).ToString("#,##0.00")
                txtDiscPerH.Text = CV.Double(DR_Transac_Header.Item("DiscPer")).ToString("#,##0.00")
                txtDiscBahtH.Text = CV.Double(DR_Transac_Header.Item("DiscBaht")).ToString("#,##0.00")

                ' Manual discount is DiscPerAmt plus DiscBaht, and the total bill discount adds
                ' the customer and shop-type parts, e.g. 50 + 10 + 5 shows "65.00".
                lblManualDiscount.Text = (CV.Double(DR_Transac_Header.Item("DiscPerAmt")) + CV.Double(DR_Transac_Header.Item("DiscBaht"))).ToString("#,##0.00")
                lblTotalBillDiscount.Text = (CV.Double(DR_Transac_Header.Item("CustDisc")) + CV.Double(DR_Transac_Header.Item("ShopTypeDisc")) + CV.Double(DR_Transac_Header.Item("DiscPerAmt")) + CV.Double(DR_Transac_Header.Item("DiscBaht"))).ToString("#,##0.00")

                lblBeforeVatTotal.Text = CV.Double(DR_Transac_Header.Item("TotalAfterDisc")).ToString("#,##0.00")

                lblVatTotal.Text = CV.Double(DR_Transac_Header.Item("VatTotal")).ToString("#,##0.00")
                lblNetTotal.Text = CV.Double(DR_Transac_Header.Item("NetTotal")).ToString("#,##0.00")
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot open the document."), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The grid is emptied first so that reopening a document does not append to the rows
            ' of the previous one.
            ClearDetailGrid()
            Seq = 0

            DS_Transac_Detail = TransacObj.GetTransacDetailByDocNo(DocumentNo, TransactionType)
            For Each DR_Transac_Detail In DS_Transac_Detail.Tables("TransacDetail").Rows

                With dgvDetail

                    ' Using the current row count as the insert index appends each record at the
                    ' end, e.g. the first record goes to index 0.
                    Seq = .Rows.Count
                    .Rows.Insert(Seq)

                    .Rows(Seq).Cells("ColSeq").Value = CV.Integer(DR_Transac_Detail.Item("Seq"))
                    .Rows(Seq).Cells("ColItemCode").Value = CV.String(DR_Transac_Detail.Item("ItemCode"))
                    .Rows(Seq).Cells("ColDesc").Value = CV.String(DR_Transac_Detail.Item("ItemDesc"))
                    .Rows(Seq).Cells("ColQtyCS").Value = CV.Integer(DR_Transac_Detail.Item("KeyInQty"))
                    .Rows(Seq).Cells("ColUnit").Value = CV.String(DR_Transac_Detail.Item("UnitName"))

                    .Rows(Seq).Cells("ColPrice").Value = CV.StringMoney(CV.Double(DR_Transac_Detail.Item("Price")), 2)
                    .Rows(Seq).Cells("ColAmount").Value = CV.StringMoney(CV.Double(DR_Transac_Detail.Item("Amount")), 2)

                    .Rows(Seq).Cells("ColItemDisc").Value = CV.StringMoney(CV.Double(DR_Transac_Detail.Item("ItemDisc")), 2)
                    ' Discount levels are stored as raw numbers, while money columns hold strings
                    ' formatted by CV.StringMoney.
                    .Rows(Seq).Cells("ColItemDiscPer1").Value = CV.Double(DR_Transac_Detail.Item("DiscLevel1"))
                    .Rows(Seq).Cells("ColItemDiscPer2").Value = CV.Double(DR_Transac_Detail.Item("DiscLevel2"))
                    .Rows(Seq).Cells("ColItemDiscPer3").Value = CV.Double(DR_Transac_Detail.Item("DiscLevel3"))
                    .Rows(Seq).Cells("ColItemDiscBaht").Value = CV.StringMoney(CV.Double(DR_Transac_Detail.Item("ItemDiscBaht")), 2)
                    Dim Other_Disc As Double = 0
                    ' Average group, free item and free average group discounts are merged into
                    ' the single ColOtherDisc column.
                    Other_Disc = CV.Double(DR_Transac_Detail.Item("AvgGroupDisc")) + CV.Double(DR_Transac_Detail.Item("FreeItemDisc")) + CV.Double(DR_Transac_Detail.Item("FreeAvgGroupDisc"))
                    .Rows(Seq).Cells("ColOtherDisc").Value = CV.StringMoney(Other_Disc, 2)

                    .Rows(Seq).Cells("ColNetAmount").Value = CV.StringMoney(CV.Double(DR_Transac_Detail.Item("NetAmount")), 2)
                    .Rows(Seq).Cells("ColVatAmount").Value = CV.StringMoney(CV.Double(DR_Transac_Detail.Item("VatAmount")), 4)
                    .Rows(Seq).Cells("ColIsFree").Value = CV.Bit(DR_Transac_Detail.Item("IsFree"))

                    .Rows(Seq).Cells("ColQty").Value = CV.Integer(DR_Transac_Detail.Item("Qty"))
                    .Rows(Seq).Cells("ColUnitCode").Value = CV.String(DR_Transac_Detail.Item("UnitCode"))
                    .Rows(Seq).Cells("ColUnitFactor").Value = CV.Double(DR_Transac_Detail.Item("UnitFactor"))

                    ' The VAT cell shows a four-decimal string, and its Tag keeps the same amount
                    ' as a number rounded to four places.
                    .Rows(Seq).Cells("ColVatAmount").Tag = System.Math.Round(CV.Double(DR_Transac_Detail.Item("VatAmount")), 4)

                    .Rows(Seq).Cells("ColAvgBillDisc").Value = CV.Double(DR_Transac_Detail.Item("AvgCustDisc")) + CV.Double(DR_Transac_Detail.Item("AvgShopTypeDisc"))
                    .Rows(Seq).Cells("ColAvgDiscPer").Value = CV.Double(DR_Transac_Detail.Item("AvgDiscPer"))
                    .Rows(Seq).Cells("ColAvgDiscBaht").Value = CV.Double(DR_Transac_Detail.Item("AvgDiscBaht"))

                    ' Stock on hand is looked up live for each item against the warehouse code
                    ' loaded above, not read from the stored document.
                    .Rows(Seq).Cells("ColStockOnVan").Value = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, CV.String(DR_Transac_Detail.Item("ItemCode")), 1)

                    .Rows(Seq).Cells("ColFreeBy").Value = CV.String(DR_Transac_Detail.Item("FreeBy"))
                    .Rows(Seq).Cells("ColFlagFree").Value = CV.String(DR_Transac_Detail.Item("FlagFree"))

                    .Rows(Seq).Cells("ColFreeByPromType").Value = CV.String(DR_Transac_Detail.Item("FreeByPromType"))
                    .Rows(Seq).Cells("ColFreeByPromNo").Value = CV.String(DR_Transac_Detail.Item("FreeByPromNo"))
                    .Rows(Seq).Cells("ColFreeByPromCode").Value = CV.String(DR_Transac_Detail.Item("FreeByPromCode"))
                    .Rows(Seq).Cells("ColFreeByStepNo").Value = CV.Integer(DR_Transac_Detail.Item("FreeByStepNo"))
                    ' Free group quantity is filled only for rows flagged "FG", taken from
                    ' FreeGroupDiscLevel1; other rows leave the cell empty.
                    If CV.String(DR_Transac_Detail.Item("FlagFree")).Equals("FG") Then
                        .Rows(Seq).Cells("ColFreeGroupQty").Value = CV.Integer(DR_Transac_Detail.Item("FreeGroupDiscLevel1"))
                    End If

                    ' ColOBSeq receives the stored SuggestQty value.
                    .Rows(Seq).Cells("ColOBSeq").Value = CV.Integer(DR_Transac_Detail.Item("SuggestQty"))

                End With

                ' DoEvents lets the form and progress dialog repaint between rows, and other
                ' queued events can run in the middle of the load.
                Application.DoEvents()
            Next

            ' The next sequence label is one past the number of loaded rows, e.g. 3 rows shows
            ' "4".
            lblSeq.Text = Convert.ToString(dgvDetail.Rows.Count + 1)


            ' The approve button is changed only for unapproved documents; for an approved one it
            ' keeps its current state.
            If CV.Bit(DR_Transac_Header.Item("Approved")) = 0 Then
                If rGroupPermission.Approved = RecordPermission.Allow Then
                    btnApproved.Enabled = True
                    btnApproved.Visible = True
                Else
                    btnApproved.Enabled = False
                    btnApproved.Visible = False
                End If

            End If

            ' VatType "NV" marks a temporary bill. The check box is always disabled afterwards, so
            ' a loaded document's VAT type cannot be switched here.
            If CV.String(DR_Transac_Header.Item("VatType")) = "NV" Then
                chbTemporaryBill.Checked = True
            Else
                chbTemporaryBill.Checked = False
            End If
            chbTemporaryBill.Enabled = False

            ' Clearing NewDocument and storing the number in Invoice.DocNo ties later actions to
            ' this existing document.
            NewDocument = False
            Invoice.DocNo = DocumentNo
        Catch ex As Exception
            ' Any error in the load is reported with the method name as caption, and the Finally
            ' block then restores the form.
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            LoadedForm = True

            ' With this promotion setting, the discount panels are disabled after every load. The
            ' bill discount box stays editable only when the loaded bill discount is positive, and
            ' on the error path BillDiscount_Current may still hold the previous value.
            If Use_35Invoice_Promotion.Equals("1") Then
                pnlDiscountDetail.Enabled = False
                pnlManualDiscountH.Enabled = False

                If BillDiscount_Current > 0 Then
                    txtBillDiscount.Enabled = True
                Else
                    txtBillDiscount.Enabled = False
                End If
            End If
            ' Editing state from any earlier row or promotion edit is cleared so the freshly
            ' loaded grid starts with no row in edit.
            NewDocument = False
            Current_Row_Edit = Nothing
            Promotion_Edit_Quantity = False
            Promotion_Edit_Discount = False
            Cursor.Current() = Cursors.Default
            frmProgressDialog.TopMost = False
            frmProgressDialog.Close()
            ' The form is re-enabled on every path through the method.
            Me.Enabled = True
        End Try
    End Sub

End Class
