' Saves a document built from an order booking into the transaction tables as type "3", inside one
' database transaction opened on TransacObj. Update_Transaction first checks permissions, the
' referenced order's status, the form's own status, the warehouse, the detail rows, concurrent
' edits and delivered-versus-pending quantities, and stops on the first check that fails. It then
' totals the grid, reads the order header, begins the transaction, numbers a new document, writes
' the header, and writes one detail record per grid data row, committing only when every row was
' added. IsLoading blocks re-entry while a save runs, and every failure inside the transaction
' rolls back; some failures offer a retry that calls the method again.
Partial Public Class frmCreateFromOrderBooking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after a commit. Every Exit Function path returns the Boolean default
    ''' False, and so does a call made while IsLoading is set, so a save already in progress is
    ''' never re-entered.
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        If IsLoading = True Then
            Exit Function
        End If
        Dim status As Boolean = False


        ' Creating a document needs the Created right and saving an existing one needs the
        ' Modified right; either refusal shows the permission message and returns False before
        ' anything is read or written.
        With rGroupPermission


            If NewDocument Then
                If .Created <> RecordPermission.Allow Then
                    Call LANRERO.Show_MSG_Permission()
                    Exit Function
                End If

            Else
                If .Modified <> RecordPermission.Allow Then
                    Call LANRERO.Show_MSG_Permission()
                    Exit Function
                End If
            End If

        End With
        ' An order booking whose status reads "F" once trimmed and upper-cased cannot be used
        ' again, so the save is refused here and status stays False.
        If TransacObj.Get_OB_OrderStatus(txtRefDocNo.Text.Trim).Trim.ToUpper.Equals("F") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The order booking document has been used."), "OrderBooking Confirmed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' The form's status label must start with "N", the same value the header is saved with
            ' below, so a document in any other state is never overwritten.
            If Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) <> "N" Then
                status = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot save the data.") + vbCrLf + CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf TransacObj.GetUpdateStockFlag(lblDocNo.Text, "3") = True Then
                Exit Function
            ElseIf txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtWarehouse.Focus()

            ElseIf DetailGrid.Rows.Count = 2 Then

                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ElseIf TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "3", lblLastModified.Text.Trim) Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("can not save data, because it was saved by another machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' The setting "1" lets deliveries exceed the pending quantity; any other value
                ' makes every row pass the check in the Else branch.
                If Allow_Delivery_Over_Pending.Equals("1") Then

                Else
                    ' Example: a row with deliver 12 and pending 10 stops the save, while 10
                    ' against 10 passes, because only a strictly greater quantity is rejected.
                    For i As Integer = 1 To DetailGrid.Rows.Count - 2
                        If CV.Double(DetailGrid(i, "ColDeliverQty")) > CV.Double(DetailGrid(i, "ColPendingQtyx")) Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The deliver quantity is over than the pending quantity."), "Deliver quantity Over", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Function
                        End If
                    Next
                End If
                Dim oconst As New Request

                Dim docNumberObj As New DocNumber
                Dim ds As New DataSet
                Dim sDocNo As String
                Dim tHD As Transac.TransacHeaderType
                Dim tDT As Transac.TransacDetailType
                Dim BranchCode As String


                tHD = New Transac.TransacHeaderType
                tDT = New Transac.TransacDetailType

                ' Only a new document with a reference is checked again here: the referenced order
                ' must now read "P", or the save is abandoned before the transaction begins.
                If NewDocument AndAlso txtRefDocNo.Text.Trim <> "" Then
                    If TransacObj.Get_OB_OrderStatus(txtRefDocNo.Text) <> "P" Then
                        Call TransacObj.ROLLBACK_TRANS()
                        IsLoading = False
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The Referent DocNo has a problem."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Function
                    End If
                End If


                ' The form is disabled and the progress dialog shown only past this point; the
                ' Finally block below undoes both on every way out of the Try.
                Me.Enabled = False
                frmProgressDialog.TopMost = True

                frmProgressDialog.Show()

                Dim ShopTypeDisc As Double
                Dim CustDisc As Double
                Dim DiscPerAmt As Double
                Dim DiscBaht As Double
                Dim TotalCoupon As Double
                Dim TotalDisc As Double
                Dim TotalBeforeDisc As Double
                Dim TotalAfterDisc As Double
                Dim VatAmount As Double
                Dim NetAmount As Double

                ' The ten totals start at zero, and whatever SumAmount leaves in them is written
                ' to the header fields below; NetAmount fills both NetTotal and SumNetTotal.
                SumAmount(ShopTypeDisc, CustDisc, DiscPerAmt, DiscBaht, TotalCoupon, TotalDisc, TotalBeforeDisc, TotalAfterDisc, VatAmount, NetAmount)
                ' The order header read here gives the discount percent, used discount and credit
                ' figures; row 0 of the "OrderHeader_OB" table is the only row read.
                ds = TransacObj.GetOrderHeader_For_Create_Invoice(txtRefDocNo.Text, ds)
                ' From here on every failure path rolls back. Setting IsLoading keeps the guard at
                ' the top from letting a second save start during this one.
                Call TransacObj.BEGIN_TRANS()
                IsLoading = True
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


                Try
                    If NewDocument = True Then

                        ' The branch for numbering comes from the salesman when one is entered,
                        ' otherwise from the warehouse.
                        BranchCode = ""
                        If txtSalesNo.Text.Trim <> "" Then
                            BranchCode = TransacObj.Get_BranchCode(txtSalesNo.Text)
                        Else
                            BranchCode = VanObj.Get_BranchCode(txtWarehouse.Text)
                        End If
                        ' Add Branch Code
                        sDocNo = docNumberObj.Generate_LANRERO_No(BranchCode)
                        ' A generated number already stored under type 35 ends this attempt.
                        ' IsLoading is cleared before the prompt, so a Yes can call
                        ' Update_Transaction again without being stopped by its own guard, and the
                        ' inner call's result is returned as this call's result.
                        If TransacObj.DocumentExist(sDocNo, 35) = True Then
                            Call TransacObj.ROLLBACK_TRANS()
                            IsLoading = False
                            Cursor.Current = System.Windows.Forms.Cursors.Default
                            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                                status = Update_Transaction()
                                Return (status)
                            Else
                                Return (False)
                            End If
                        Else
                            ' An empty number means no document format is set up for the branch,
                            ' so the transaction is rolled back and the save stops with a message.
                            lblDocNo.Text = sDocNo

                            If sDocNo = "" Then
                                Call TransacObj.ROLLBACK_TRANS()
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("You must to assign 'Back Office Document Format'."), "Document Format", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Function
                            End If
                        End If
                    End If
                    'CRM lock temporary bill option
                    chbTemporaryBill.Enabled = False

                    Dim orderRow As DataRow = ds.Tables("OrderHeader_OB").Rows(0)

                    ' TransacNo and DocNo both take the label value, which for a new document is
                    ' the number just generated.
                    tHD.TransacNo = lblDocNo.Text
                    tHD.DocNo = lblDocNo.Text
                    tHD.TransacType = "3" 'DocTypeNo = 3 means SUS
                    tHD.DocDate = CV.StringDateEN(dtDocDate.Value)
                    tHD.DocTime = CurrentTime
                    tHD.SalesNo = txtSalesNo.Text
                    tHD.VanNo = txtWarehouse.Text
                    tHD.CustNo = lblCustNo.Text
                    ' The header is always written with status "N", which keeps the document
                    ' editable under the status check at the top.
                    tHD.DocStatus = "N"
                    tHD.RefNo = txtRefDocNo.Text
                    tHD.RefDate = CV.StringDateEN(dtRefDocDate.Value)
                    tHD.Date1 = ""
                    tHD.Date2 = ""
                    tHD.OneDay = 0
                    tHD.ShipDate = CV.StringYYYYMMDD(lbShipDate.Text.Trim)
                    tHD.Note = txtNote.Text
                    tHD.ShipAddr = txtShipTo.Text
                    tHD.BranchNo = txtShipTo.Tag.ToString

                    tHD.CompanyID = CompanyID_OB
                    tHD.BranchCode = BranchCode_OB

                    tHD.TotalCoupon = 0
                    tHD.Export = 0
                    tHD.EndPeriod = 0
                    tHD.Approved = 0


                    ' A temporary bill forces VAT type "NV" and IsTemporary 1; otherwise the
                    ' system VAT type is used in upper case.
                    If chbTemporaryBill.Checked = True Then
                        tHD.VatType = "NV"  ''by pass vat type
                        tHD.IsTemporary = 1
                    Else
                        tHD.VatType = SysConfObj.GetVatType.ToUpper
                        tHD.IsTemporary = 0
                    End If

                    tHD.ShopTypeDisc = ShopTypeDisc
                    tHD.CustDisc = CustDisc
                    tHD.DiscPer = CV.Double(orderRow("DiscPer"))
                    tHD.DiscPerAmt = DiscPerAmt
                    tHD.DiscBaht = DiscBaht
                    tHD.TotalCoupon = TotalCoupon
                    tHD.TotalUseDisc = CV.Double(orderRow("TotalUseDisc"))
                    tHD.TotalBeforeDisc = TotalBeforeDisc
                    tHD.TotalAfterDisc = TotalAfterDisc
                    tHD.VatTotal = VatAmount
                    tHD.NetTotal = NetAmount
                    tHD.CreditLimit = CV.Double(orderRow("CreditLimit"))
                    tHD.CreditBalance = CV.Double(orderRow("CreditBalance"))
                    tHD.SumNetTotal = NetAmount
                    tHD.OverCreditAmt = CV.Double(orderRow("OverCreditAmt"))
                    tHD.OverCredit = CV.Double(orderRow("OverCredit"))
                    ' SETFLAG1: PC
                    tHD.Flag1 = "PC"
                    ' The order type is "VS" followed by the customer's pay type, looked up from
                    ' the customer number set above.
                    tHD.OrderType = "VS" & CustObj.GetPayType(tHD.CustNo)
                    tHD.DirectShip = IIf(chbShipByCustomer.Checked() = True, 1, 0)
                    tHD.UniversalDateTime = UniversalDateTime
                    tHD.TimeZone = LANRERO.TimeZone

                    ' New documents are inserted after checking the number is not already stored
                    ' under type 37 for temporary bills or type 32 otherwise; existing documents
                    ' are updated in place.
                    If NewDocument = True Then 'Insert
                        If chbTemporaryBill.Checked = True Then
                            If TransacObj.DocumentExist(tHD.DocNo, 37) = True Then
                                status = False
                            Else
                                status = TransacObj.Insert_TransacHeader(tHD)
                            End If


                        Else
                            If TransacObj.DocumentExist(tHD.DocNo, 32) = True Then
                                status = False
                            Else
                                status = TransacObj.Insert_TransacHeader(tHD)
                            End If


                        End If

                    Else
                        status = TransacObj.Update_TransacHeader(tHD) 'Update
                    End If


                    ' A failed insert or update rolls back and offers the same retry prompt as a
                    ' duplicate number does.
                    If status = False Then
                        Call TransacObj.ROLLBACK_TRANS()
                        IsLoading = False
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                            status = Update_Transaction()
                            Return (status)
                        Else
                            Return (False)
                        End If
                    Else
                        ' When updating, all stored detail rows are deleted first, so the rows
                        ' written below match the grid exactly instead of being added to the old
                        ' ones.
                        If NewDocument = False Then
                            status = TransacObj.Delete_TransacDetail(lblDocNo.Text, "3")
                        End If
                    End If


                    ' A failed delete rolls back and returns False without showing a message.
                    If status = False Then
                        Call TransacObj.ROLLBACK_TRANS()
                        IsLoading = False
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        Return (status)
                    End If
                    ' t counts the detail rows written; the commit below needs it to equal the
                    ' number of grid data rows. Example: a grid of 5 rows has data rows 1 to 3, so
                    ' t must reach 3.
                    Dim t As Integer = 0 'Count Detail after add
                    ' The same tDT is refilled for every row, so each field set here is
                    ' overwritten per row; a field that is never set keeps its earlier value.
                    For i As Integer = 1 To DetailGrid.Rows.Count - 2

                        'TransacDetail
                        tDT.DocNo = lblDocNo.Text
                        tDT.TransacType = "3"

                        ' Qty is taken from the stock quantity column, and PackSize and UnitFactor
                        ' both come from the unit factor column.
                        tDT.Seq = CV.Integer(DetailGrid(i, "ColSeq"))
                        tDT.ItemCode = CV.String(DetailGrid(i, "ColItemCode"))
                        tDT.IsFree = CV.Bit(DetailGrid(i, "ColIsFree"))
                        tDT.PackSize = CV.Double(DetailGrid(i, "ColUnitFactor"))
                        tDT.Qty = CV.Double(DetailGrid(i, "ColStockQty"))
                        tDT.RefQty = CV.Integer(DetailGrid(i, "ColRefQty"))
                        tDT.UnitCode = CV.String(DetailGrid(i, "ColUnitCode"))

                        tDT.UnitFactor = CV.Double(DetailGrid(i, "ColUnitFactor"))
                        tDT.Cost = CV.Double(DetailGrid(i, "ColCost"))
                        tDT.Price = CV.Double(DetailGrid(i, "ColPrice"))
                        tDT.Amount = CV.Double(DetailGrid(i, "ColAmount"))


                        tDT.ItemDisc = CV.Double(DetailGrid(i, "ColItemDisc"))
                        tDT.DiscLevel1 = CV.Double(DetailGrid(i, "ColDiscLevel1"))
                        tDT.DiscLevel2 = CV.Double(DetailGrid(i, "ColDiscLevel2"))
                        tDT.DiscLevel3 = CV.Double(DetailGrid(i, "ColDiscLevel3"))

                        tDT.ItemDiscPerAmt = CV.Double(DetailGrid(i, "ColItemDiscPerAmt"))
                        tDT.ItemDiscBaht = CV.Double(DetailGrid(i, "ColItemDiscBaht"))

                        tDT.AvgGroupDisc = CV.Double(DetailGrid(i, "ColAvgGroupDisc"))
                        tDT.GroupDiscLevel1 = CV.Double(DetailGrid(i, "ColGroupDiscLevel1"))
                        tDT.GroupDiscLevel2 = CV.Double(DetailGrid(i, "ColGroupDiscLevel2"))
                        tDT.GroupDiscLevel3 = CV.Double(DetailGrid(i, "ColGroupDiscLevel3"))


                        tDT.GroupDiscPerAmt = CV.Double(DetailGrid(i, "ColGroupDiscPerAmt"))
                        tDT.GroupDiscBaht = CV.Double(DetailGrid(i, "ColGroupDiscBaht"))

                        tDT.AvgDiscComboSet = CV.Double(DetailGrid(i, "ColAvgDiscComboSet"))
                        tDT.AvgCustDisc = CV.Double(DetailGrid(i, "ColAvgCustDisc"))
                        tDT.AvgShopTypeDisc = CV.Double(DetailGrid(i, "ColAvgShopTypeDisc"))
                        tDT.AvgDiscPer = CV.Double(DetailGrid(i, "ColAvgDiscPer"))
                        tDT.AvgDiscBaht = CV.Double(DetailGrid(i, "ColAvgDiscBaht"))

                        tDT.NetAmount = CV.Double(DetailGrid(i, "ColNetAmount"))
                        tDT.VatAmount = CV.Double(DetailGrid(i, "ColVatAmount"))

                        tDT.FreeBy = CV.String(DetailGrid(i, "ColFreeBy"))

                        'CRM
                        tDT.Selected = 0                                                    'When create to invoice, It is not selected
                        tDT.ItemPoint = CV.Double(DetailGrid(i, "ColItemPoint"))
                        tDT.GroupPoint = CV.Double(DetailGrid(i, "ColGroupPoint"))
                        'End CRM

                        tDT.FlagFree = CV.String(DetailGrid(i, "ColFlagFree"))
                        tDT.FreeByPromType = CV.String(DetailGrid(i, "ColFreeByPromType"))
                        tDT.FreeByPromNo = CV.String(DetailGrid(i, "ColFreeByPromNo"))
                        tDT.FreeByPromCode = CV.String(DetailGrid(i, "ColFreeByPromCode"))
                        tDT.FreeByStepNo = CV.String(DetailGrid(i, "ColFreeByStepNo"))
                        tDT.GLAccount = CV.String(DetailGrid(i, "ColGLAccount"))
                        tDT.OrderType = CV.String(DetailGrid(i, "ColOrderType"))
                        tDT.PointByPromType = CV.String(DetailGrid(i, "ColPointByPromType"))
                        tDT.PointByPromNo = CV.String(DetailGrid(i, "ColPointByPromNo"))
                        tDT.PointByPromCode = CV.String(DetailGrid(i, "ColPointByPromCode"))

                        tDT.FreeItemDisc = CV.Double(DetailGrid(i, "ColFreeItemDisc"))
                        tDT.FreeDiscLevel1 = CV.Double(DetailGrid(i, "ColFreeDiscLevel1"))
                        tDT.FreeDiscLevel2 = CV.Double(DetailGrid(i, "ColFreeDiscLevel2"))
                        tDT.FreeDiscLevel3 = CV.Double(DetailGrid(i, "ColFreeDiscLevel3"))
                        tDT.FreeItemDiscPerAmt = CV.Double(DetailGrid(i, "ColFreeItemDiscPerAmt"))
                        tDT.FreeItemDiscBaht = CV.Double(DetailGrid(i, "ColFreeItemDiscBaht"))
                        tDT.FreeAvgGroupDisc = CV.Double(DetailGrid(i, "ColFreeAvgGroupDisc"))
                        tDT.FreeGroupDiscLevel1 = CV.Double(DetailGrid(i, "ColFreeGroupDiscLevel1"))
                        tDT.FreeGroupDiscLevel2 = CV.Double(DetailGrid(i, "ColFreeGroupDiscLevel2"))
                        tDT.FreeGroupDiscLevel3 = CV.Double(DetailGrid(i, "ColFreeGroupDiscLevel3"))
                        tDT.FreeGroupDiscPerAmt = CV.Double(DetailGrid(i, "ColFreeGroupDiscPerAmt"))
                        tDT.FreeGroupDiscBaht = CV.Double(DetailGrid(i, "ColFreeGroupDiscBaht"))

                        ' SuggestQty takes the ColOB_Seq grid value as it is.
                        tDT.SuggestQty = DetailGrid(i, "ColOB_Seq")

                        ' A result of zero or less counts as failure: the loop stops with status
                        ' False and t short of the row count, so the check after the loop does not
                        ' commit.
                        If TransacObj.AddTransacDetail_OB(tDT) <= 0 Then
                            Call TransacObj.ROLLBACK_TRANS()
                            status = False
                            Exit For
                        End If

                        ' End tDT
                        t = t + 1


                    Next 'add detail stock
                    Cursor.Current = System.Windows.Forms.Cursors.Default


                    ' Both conditions must hold to commit. lblLastModified is then reloaded so the
                    ' next save's concurrency check compares against this save's stamp.
                    If status = True And t = DetailGrid.Rows.Count - 2 Then
                        Call TransacObj.COMMIT_TRANS()
                        lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "3")
                        IsModified = False
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' After the first commit the document counts as existing, so later saves
                        ' update it, and the reference, warehouse and salesman panels are locked.
                        NewDocument = False
                        pnlRef.Enabled = False
                        pnlWarehouse.Enabled = False
                        pnlSales.Enabled = False

                        ' The Approve button is shown and enabled only for users with the Approved
                        ' right.
                        If rGroupPermission.Approved = RecordPermission.Allow Then
                            btnApproved.Enabled = True
                            btnApproved.Visible = True
                        Else
                            btnApproved.Enabled = False
                            btnApproved.Visible = False
                        End If
                    Else
                        ' Any incomplete detail write ends here with a rollback and a False
                        ' result.
                        Call TransacObj.ROLLBACK_TRANS()
                        status = False
                        MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If


                Catch ex As Exception
                    Call TransacObj.ROLLBACK_TRANS()
                    status = False
                    MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    IsLoading = False
                    Cursor.Current = System.Windows.Forms.Cursors.Default

                    frmProgressDialog.TopMost = False
                    frmProgressDialog.Close()

                    Me.Enabled = True

                End Try
            End If
        End If
        ' status is True only when the commit branch ran; every other path has left it False.
        Return status
    End Function

End Class
