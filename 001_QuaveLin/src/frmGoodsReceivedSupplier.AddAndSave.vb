' Builds and saves a supplier goods-received document of transaction type "A", held in the
' dgvGoodsReceived grid and optionally tied to a purchase order. AddItemToDetailGrid checks the
' entry fields and, against a PO, the quantity still open for that item, unit and paid/free kind.
' It then writes one grid row with the quantities in the selected unit and the discount and VAT
' amounts. Update_Transaction reads those same grid columns back and, inside one TransacObj
' transaction, writes the header, replaces the detail lines and updates the PO's received
' quantities and status. It commits only when every step succeeded. Both methods rely on the same
' grid column numbers, the NewRecord/NewDocument flags, and the IsLoading flag that stops a second
' save while one is running.
Partial Public Class frmGoodsReceivedSupplier
    Inherits Form


    ''' <summary>
    ''' ADD Items to Detail Grid
    ''' </summary>
    Private Function AddItemToDetailGrid() As Boolean
        ' Quantities read from the PO and stored in detail records are in base units, while the
        ' quantity typed in is in the selected unit; UnitFactor converts between them, so a PO
        ' line of 120 with factor 12 is 10 in the selected unit.
        Dim i As Integer
        Dim UnitFactor As Integer
        Dim UnitPrice, UnitCost As Double
        Dim RcvQty, PendingQty As Integer
        Dim TotalPendingQty As Integer
        Dim TotalRcvQty As Integer
        Dim KeyInQty As Integer
        Dim TotalQty As Integer
        Dim GoodsReceivedAmt As Double
        Dim UnitCode As String
        Dim UnitName As String
        Dim RowIndex As Int16
        Dim VatAmt As Double
        Dim TmpAmount As Double
        Dim SumDisc As Double
        Dim IncluVat As Double
        Dim VatStatus As String

        ' Without a selected unit there is no unit code for the lookup below; Exit Function leaves
        ' the default False as the result.
        If ComboUnit.SelectedIndex = -1 Then
            Dim msg As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ComboUnit.Focus()
            Exit Function
        End If

        Try

            UnitCode = ComboUnit.SelectedValue
            UnitName = ComboUnit.Text
            ' The factor checked below comes from this lookup for the item and unit; the price it
            ' yields is replaced on the next line by the value typed in the price box.
            UnitBO_Obj.GetItemUnitInfo(UnitCode, txtItemCode.Text, UnitFactor, UnitPrice, UnitCost)
            UnitPrice = CV.Double(txtPrice.Text)


            'Check Validation
            If UnitFactor = 0 Then
                Beep()
                txtItemCode.Focus()
                Return False
            End If

            If txtQty.Text = "" Then
                Beep()
                txtQty.Focus()
                Return False
            End If


            ' A typed PO number must name an existing PO before its quantities are read further
            ' down.
            If txtRefDocNo.TextLength > 0 Then
                If Not PoObj.Exist_Document(txtRefDocNo.Text) Then
                    MessageBox.Show("The referenct document(PO) is not exist.", "Referenct document No.", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Return False
                End If
            End If

            '-----------
            KeyInQty = txtQty.Text

            ' Free lines carry no amount, and a zero amount later makes the PO check use the PO's
            ' free quantities.
            If chbIsFree.Checked Then ' Free
                GoodsReceivedAmt = 0.00
            Else
                GoodsReceivedAmt = CV.Double(lbAmount.Text)
            End If

            ' lblSeq holds the 1-based sequence of the line being entered, so the row overwritten
            ' on edit is one lower: seq 3 means grid row 2.
            RowIndex = CV.Integer(lblSeq.Text)

            RowIndex = RowIndex - 1

            'Duplicate Item code +  IsFree
            With dgvGoodsReceived
                ' A line counts as a duplicate when item code (compared trimmed and case-blind),
                ' unit code (column 8) and free flag (column 3) all match a row, so one item may
                ' appear once paid and once free, or in two units. A new line may match no row. An
                ' edited line may match only its own row at RowIndex.
                For i = 0 To .Rows.Count - 1
                    If (UCase(Trim(txtItemCode.Text)) = UCase(Trim(.Rows(i).Cells(1).Value)) And .Rows(i).Cells(8).Value = UnitCode) Then
                        If chbIsFree.Checked = CV.Boolean(.Rows(i).Cells(3).Value) Then
                            If NewRecord = True Then
                                Dim msg As String = "The item code is duplicate."
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                txtQty.Text = ""
                                txtQty.Focus()
                                txtQty.SelectAll()
                                Return False
                            End If

                            If RowIndex <> i Then
                                Dim msg As String = "The item code is duplicate."
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                txtQty.Text = ""
                                txtQty.Focus()
                                txtQty.SelectAll()
                                Return False
                            End If
                        End If
                    End If
                    ' Lets the form repaint while a long grid is scanned.
                    Application.DoEvents()
                Next
            End With
            ' With a PO reference the line may not exceed what is still open on the PO for this
            ' item, unit and paid/free kind. Example: PO quantity 120, received 48, factor 12
            ' gives PendingQty 72, so at most 6 may be keyed in and 7 is rejected. Without a
            ' reference all three quantities stay 0.
            If txtRefDocNo.TextLength > 0 Then
                'Check Quantity
                If GoodsReceivedAmt = 0.00 Then
                    ' The zero amount, not the checkbox itself, picks the free (True) or paid
                    ' (False) quantities of the PO line.
                    RcvQty = PoObj.GetReceivedQty(txtRefDocNo.Text, txtItemCode.Text, UnitCode, True)
                    TotalRcvQty = PoObj.GetPOQty(txtRefDocNo.Text, txtItemCode.Text, UnitCode, True)
                Else
                    RcvQty = PoObj.GetReceivedQty(txtRefDocNo.Text, txtItemCode.Text, UnitCode, False)
                    TotalRcvQty = PoObj.GetPOQty(txtRefDocNo.Text, txtItemCode.Text, UnitCode, False)
                End If


                PendingQty = TotalRcvQty - RcvQty
                If KeyInQty > (PendingQty / UnitFactor) Then
                    Dim msg As String = "The quantity is over."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtQty.Text = ""
                    txtQty.Focus()
                    txtQty.SelectAll()
                    Return False
                End If
            End If


            'Add Item to grid
            With dgvGoodsReceived
                ' A new entry gets a row appended at the end, unless _Edit_ItemCode equals the
                ' item code, in which case the row at RowIndex is overwritten just as on edit.
                If NewRecord = True Then
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then

                        RowIndex = Convert.ToString(dgvGoodsReceived.Rows.Count)
                        .Rows.Insert(RowIndex)
                    End If
                End If

                ' Columns read back by Update_Transaction: 1 item code, 3 free flag, 7 keyed
                ' quantity, 8 unit code, 9 factor, 11 price, 12 amount, 13 discount, 14 net, 15
                ' VAT, 17 PO quantity, 18 quantity left open, 19 received quantity, 21 current
                ' stock. Columns 4, 5 and 6 only show numbers followed by the unit name.
                .Rows(RowIndex).Cells(0).Value = lblSeq.Text
                .Rows(RowIndex).Cells(1).Value = txtItemCode.Text
                .Rows(RowIndex).Cells(2).Value = lbItemDesc.Text
                .Rows(RowIndex).Cells(21).Value = lbCurrentStock.Text
                .Rows(RowIndex).Cells(3).Value = chbIsFree.Checked
                .Rows(RowIndex).Cells(8).Value = UnitCode
                .Rows(RowIndex).Cells(9).Value = UnitFactor
                .Rows(RowIndex).Cells(10).Value = UnitName
                .Rows(RowIndex).Cells(11).Value = CV.StringMoney(UnitPrice, 2)
                .Rows(RowIndex).Cells(12).Value = CV.StringMoney(GoodsReceivedAmt, 2)

                ' PO quantity converted to the selected unit; it is 0 when no PO is referenced.
                .Rows(RowIndex).Cells(4).Value = Convert.ToString(TotalRcvQty / UnitFactor) & " " & UnitName
                .Rows(RowIndex).Cells(17).Value = TotalRcvQty / UnitFactor
                TotalQty = KeyInQty * UnitFactor
                .Rows(RowIndex).Cells(6).Value = Convert.ToString(PendingQty / UnitFactor) & " " & UnitName
                ' Quantity left open on the PO after this line, in the selected unit: PendingQty
                ' 72, 5 keyed in and factor 12 give (72 - 60) / 12 = 1. The save sums this column
                ' to choose Completed or Pending for the PO; without a PO it equals minus the
                ' keyed quantity.
                .Rows(RowIndex).Cells(18).Value = ((PendingQty - TotalQty) / UnitFactor)

                .Rows(RowIndex).Cells(5).Value = Convert.ToString(RcvQty / UnitFactor) & " " & UnitName
                .Rows(RowIndex).Cells(19).Value = RcvQty / UnitFactor

                ' Column 7 keeps the quantity in the selected unit; the save multiplies it by the
                ' factor in column 9 again.
                TotalPendingQty = KeyInQty
                .Rows(RowIndex).Cells(7).Value = TotalPendingQty

                ' The net amount is the line amount less the line discount. VAT is computed on
                ' that net from the item's VAT status and the form's vatType and vatrate.
                SumDisc = txtTotalAmtDisc.Text

                TmpAmount = GoodsReceivedAmt - SumDisc
                VatStatus = ProdObj.Get_VatStatus(txtItemCode.Text)
                VatAmt = mFunction.Calculate_Vat(vatType, vatrate, VatStatus, TmpAmount)


                ' With VAT included the net already contains it; with VAT excluded it is added on
                ' top, so net 900 with VatAmt 63 gives 963. For any other vatType IncluVat stays 0
                ' and column 16 shows 0.00.
                If vatType.ToUpper = "IV" Then ' Include Vat
                    IncluVat = TmpAmount
                ElseIf vatType.ToUpper = "EV" Then ' Exclude Vat
                    IncluVat = TmpAmount + VatAmt
                End If


                .Rows(RowIndex).Cells(13).Value = CV.StringMoney(SumDisc, 2)
                .Rows(RowIndex).Cells(14).Value = CV.StringMoney(TmpAmount, 2)
                ' Zero or negative VAT and totals are written as the text 0.00 instead of being
                ' formatted.
                If VatAmt > 0 Then
                    .Rows(RowIndex).Cells(15).Value = CV.StringMoney(VatAmt, 2)
                Else
                    .Rows(RowIndex).Cells(15).Value = "0.00"
                End If

                If IncluVat > 0 Then
                    .Rows(RowIndex).Cells(16).Value = CV.StringMoney(IncluVat, 2)
                Else
                    .Rows(RowIndex).Cells(16).Value = "0.00"
                End If


                ' The discount inputs are kept per row so the save can store them;
                ' colItemDiscPerAmtX, filled from txtPer1.Tag, is what the save writes as
                ' ItemDiscPerAmt.
                .Rows(RowIndex).Cells("colDiscLevel1").Value = CV.Double(txtPer1.Text)
                .Rows(RowIndex).Cells("colDiscLevel2").Value = CV.Double(txtPer2.Text)
                .Rows(RowIndex).Cells("colDiscLevel3").Value = CV.Double(txtPer3.Text)
                .Rows(RowIndex).Cells("colItemDiscBaht").Value = CV.Double(txtDiscBaht.Text)

                .Rows(RowIndex).Cells("colItemDiscPerAmtX").Value = CV.Double(txtPer1.Tag)
                .Rows(RowIndex).Cells("colItemDiscBahtX").Value = CV.Double(txtDiscBaht.Tag)

            End With
            Return True
        Catch ex As Exception
            ' Any error, such as a quantity or discount text that cannot be converted to a number,
            ' is shown and the line is not accepted.
            MessageBox.Show(ex.Message, "AddItemToDetailGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Update Transaction
    ''' </summary>
    Friend Function Update_Transaction() As Boolean
        ' IsLoading is set while a save runs. Returning here keeps events pumped by
        ' Application.DoEvents during the save from starting a second one; the result is then
        ' False.
        If IsLoading Then Exit Function

        Dim Success As Boolean = False
        Dim DocStatus As String
        Dim rd As DocNumber
        Dim TransacRec As Transac.TransacHeaderType
        Dim TransacDetailRec As Transac.TransacDetailType
        Dim GenDocNo As String
        Dim DocStatus_PO As String
        Dim QtyFactor As Integer


#Region "Check Permission"
        ' Creating a document needs the Created right and changing a saved one needs the Modified
        ' right; otherwise the user is told and the result is False.
        With rGroupPermission
            If NewDocument Then
                If .Created <> RecordPermission.Allow Then
                    LANRERO.Show_MSG_Permission() : Exit Function
                End If
            Else
                If .Modified <> RecordPermission.Allow Then
                    LANRERO.Show_MSG_Permission() : Exit Function
                End If
            End If
        End With
#End Region

        ' Check Validation
        If lblUpdateStk.Text <> "Yes" AndAlso lblUpdateStk.Text <> "" Then
            ' The save goes on only when lblUpdateStk holds a value other than "Yes" or empty and
            ' the stored document has not updated stock; otherwise the method returns False
            ' without a message.
            If Not TransacObj.GetUpdateStockFlag(lblDocNo.Text, "A") Then ' Check Stock IN Or Stock OUT
                ' lblLastModified holds the modification stamp read with the document. A different
                ' stamp in the database means another machine saved in between. This branch and
                ' the next two only show a message, and the result stays False.
                If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "A", lblLastModified.Text) Then
                    Dim msg As String = "Can not update the data because they have been updated by the other machine."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ElseIf dgvGoodsReceived.Rows.Count = 0 Then
                    Dim msg As String = "At least one record is required."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ElseIf Not lblDocStatus.Text.StartsWith("N") Then
                    'Not new 
                    Dim msg As String = "Cannot save the data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ElseIf txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
                    Dim msg As String = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtWarehouse.Focus() : Exit Function
                ElseIf txtSupplier.Text = "" OrElse txtSupplier.Text = "" Then
                    Dim msg As String = "Invalid data."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Supplier", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtSupplier.Focus() : Exit Function
                Else
                    ' A referenced PO must still be Approved or Pending, and receiving against a
                    ' PO also needs the supplier's invoice number.
                    If txtRefDocNo.Text.Trim <> "" Then
                        DocStatus_PO = PoObj.Get_DocStatus(txtRefDocNo.Text)
                        'Not approved yet
                        If DocStatus_PO <> "Approved" And DocStatus_PO <> "Pending" Then
                            Dim msg As String = "This referent document No. has been updated by the other machine."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Refent Document No.", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            Exit Function
                        ElseIf txtRefInvNo.Text = "" Then
                            Dim msg As String = "Invalid data."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Invoice", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtRefInvNo.Focus() : Exit Function
                        End If
                    End If

                    'Check Return Date 
                    If dtpRefInvDate.Value.Date < dtRefDocDate.Value.Date Then
                        ' The invoice date may not fall before the reference document date; the
                        ' picker is reset to today and the user has to save again.
                        Dim msg As String = "The document date is invalid, please select new date."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Document Date.", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        dtpRefInvDate.Value = Today : Exit Function
                    End If

                    rd = New DocNumber

                    Dim ds As New DataSet
                    TransacRec = New Transac.TransacHeaderType
                    TransacDetailRec = New Transac.TransacDetailType


                    ' A new document number is made for the warehouse's branch, raising the
                    ' running offset until a number not yet used for supplier receipts is found.
                    ' It is passed to rd.UpdateDocNo only after the lines are saved.
                    If NewDocument Then
                        Dim iRunning As Int16 = 0

                        Dim BranchCode As String = ""
                        BranchCode = VanObj.Get_BranchCode(txtWarehouse.Text)

                        Do
                            iRunning = iRunning + 1
                            GenDocNo = rd.GenDocNo(BranchCode, DocNumber.TransactionType.Received_Supplier, True, iRunning)

                        Loop While TransacObj.DocumentExist(GenDocNo, RefType.Received_Supplier)

                        lblDocNo.Text = GenDocNo
                    End If

                    ';-- Get Transaction Detail from database--;
                    ' The lines as last saved: their quantities already count in the PO's
                    ' received quantities.
                    Dim dsOldDetail As DataSet = TransacObj.GetTransacDetailByDocNo(lblDocNo.Text, "A")

                    ' Everything from here until COMMIT_TRANS or ROLLBACK_TRANS runs in one
                    ' TransacObj transaction. The old lines were read before it started, so they
                    ' are still at hand after Delete_TransacDetail removes them.
                    TransacObj.BEGIN_TRANS()
                    IsLoading = True

                    Cursor.Current = Cursors.WaitCursor


                    Try

                        ' ----------------- Transaction update  Header ---------
                        TransacRec.DocNo = lblDocNo.Text
                        ' Type "A" identifies this receipt in every TransacObj call here, and
                        ' status "N" is the status the validation above requires before a later
                        ' save is allowed.
                        TransacRec.TransacType = "A"
                        TransacRec.DocDate = CV.StringDateEN(DTPDocDate.Value)
                        TransacRec.DocTime = LANRERO.CurrentTime
                        TransacRec.SalesNo = ""
                        TransacRec.VanNo = txtWarehouse.Text
                        TransacRec.CustNo = ""
                        TransacRec.DocStatus = "N"
                        TransacRec.RefNo = txtRefDocNo.Text
                        TransacRec.RefDate = CV.StringDateEN(dtRefDocDate.Value)
                        TransacRec.Date1 = ""
                        TransacRec.Date2 = ""
                        TransacRec.OneDay = 0
                        TransacRec.RefInvNo = txtRefInvNo.Text
                        TransacRec.RefInvDate = CV.StringDateEN(dtpRefInvDate.Value)
                        TransacRec.UpdateStk = 0
                        TransacRec.Note = txtNote.Text


                        If TransacRec.SalesNo.Trim <> "" Then
                            TransacRec.CompanyID = TransacObj.Get_CompanyID(TransacRec.SalesNo)
                            TransacRec.BranchCode = TransacObj.Get_BranchCode(TransacRec.SalesNo)
                        Else
                            TransacRec.CompanyID = VanObj.Get_CompanyID(TransacRec.VanNo)
                            TransacRec.BranchCode = VanObj.Get_BranchCode(TransacRec.VanNo)
                        End If


                        TransacRec.TotalCoupon = 0
                        TransacRec.Export = 0
                        TransacRec.EndPeriod = 0
                        TransacRec.Approved = 0
                        ' The supplier code is stored in the FromVanNo field of the header.
                        TransacRec.FromVanNo = txtSupplier.Text
                        TransacRec.Flag1 = 0


                        TransacRec.UniversalDateTime = LANRERO.UniversalDateTime
                        TransacRec.TimeZone = LANRERO.TimeZone


                        ' Header totals are copied from the summary labels, not recomputed from
                        ' the grid rows.
                        TransacRec.TotalBeforeDisc = CV.Double(lbAmtSubTotal1.Text)
                        TransacRec.TotalAfterDisc = CV.Double(lbBeforeVat.Text)
                        TransacRec.VatTotal = CV.Double(lbVatAmt.Text)
                        TransacRec.NetTotal = CV.Double(lbNetAmt.Text)
                        TransacRec.DiscPer = CV.Double(txtBillDiscPer.Text)
                        TransacRec.DiscPerAmt = CV.Double(txtBillDiscPer.Tag)
                        TransacRec.DiscBaht = CV.Double(txtBillDiscBaht.Text)

                        TransacRec.VatType = vatType


                        If NewDocument Then
                            Success = TransacObj.Insert_TransacHeader(TransacRec)
                        Else
                            Success = TransacObj.Update_TransacHeader(TransacRec)
                        End If

                        ' On a header failure the transaction is rolled back and IsLoading is
                        ' cleared before asking. This lets the retry, a recursive call, pass the
                        ' IsLoading guard. The retry runs every check again and, for a new
                        ' document, generates a fresh number.
                        If Not Success Then
                            TransacObj.ROLLBACK_TRANS()
                            IsLoading = False
                            Cursor.Current = Cursors.Default

                            Dim msg As String = "Try to save again. Please press 'Yes' button."
                            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                Success = Update_Transaction() : Return Success

                            Else
                                Return False
                            End If
                        End If


                        ' -----------Update Transaction Detail ---------------

                        If Not NewDocument Then
                            ' A saved document's lines are all deleted and every grid row is
                            ' inserted again, so sequences are renumbered 1, 2, 3 in grid order.
                            TransacObj.Delete_TransacDetail(lblDocNo.Text, "A")
                        End If


                        With dgvGoodsReceived
                            ' One detail record is reused for every row, so each field is set
                            ' again on each pass.
                            For i As Integer = 0 To .Rows.Count - 1


                                TransacDetailRec.DocNo = lblDocNo.Text
                                TransacDetailRec.TransacType = "A"
                                TransacDetailRec.Seq = i + 1

                                TransacDetailRec.ItemCode = .Rows(i).Cells(1).Value ' ItemCode
                                TransacDetailRec.IsFree = CV.Bit(.Rows(i).Cells(3).Value) '' IsFree
                                TransacDetailRec.CurrentStock = .Rows(i).Cells(21).Value

                                TransacDetailRec.SuggestQty = 0
                                TransacDetailRec.KeyInQty = CV.Integer(.Rows(i).Cells(7).Value)
                                TransacDetailRec.UnitCode = .Rows(i).Cells(8).Value
                                TransacDetailRec.UnitFactor = CV.Integer(.Rows(i).Cells(9).Value)
                                ' The stored quantity is in base units: 3 keyed in with factor 12
                                ' gives 36.
                                TransacDetailRec.Qty = TransacDetailRec.KeyInQty * TransacDetailRec.UnitFactor
                                TransacDetailRec.Cost = 0
                                TransacDetailRec.Price = .Rows(i).Cells(11).Value
                                TransacDetailRec.Amount = .Rows(i).Cells(12).Value


                                TransacDetailRec.DiscLevel1 = CV.Double(.Rows(i).Cells("colDiscLevel1").Value)
                                TransacDetailRec.DiscLevel2 = CV.Double(.Rows(i).Cells("colDiscLevel2").Value)
                                TransacDetailRec.DiscLevel3 = CV.Double(.Rows(i).Cells("colDiscLevel3").Value)
                                TransacDetailRec.ItemDiscPerAmt = CV.Double(.Rows(i).Cells("colItemDiscPerAmtX").Value)
                                TransacDetailRec.ItemDiscBaht = CV.Double(.Rows(i).Cells("colItemDiscBaht").Value)
                                TransacDetailRec.ItemDisc = 0

                                TransacDetailRec.ItemDisc = .Rows(i).Cells(13).Value
                                TransacDetailRec.NetAmount = .Rows(i).Cells(14).Value
                                TransacDetailRec.VatAmount = .Rows(i).Cells(15).Value


                                ' Insert Detail
                                If TransacDetailRec.Qty <> 0 Then
                                    ' Rows with quantity 0 are skipped. A failed insert stops the
                                    ' loop with Success False, which leads to the rollback below.
                                    ' Each inserted line also writes its price as the unit cost of
                                    ' that item and unit.
                                    If TransacObj.AddTransacDetail(TransacDetailRec) <= 0 Then
                                        Success = False
                                        Exit For
                                    Else
                                        UnitOfItemObj.EditUnitCost(TransacDetailRec.ItemCode, TransacDetailRec.UnitCode, TransacDetailRec.Price)
                                        Success = True
                                    End If
                                End If


                                'The document PO has been created.
                                If txtRefDocNo.Text.Trim <> "" And Success = True Then

                                    ' For each line the PO header status decides how the received
                                    ' quantity is written. If no header row is found, DocStatus
                                    ' keeps the value from the previous line.
                                    dsData = New DataSet
                                    dsData = PoObj.GetPOHeaderByPoNo(txtRefDocNo.Text)

                                    If dsData.Tables(0).Rows.Count > 0 Then
                                        DocStatus = dsData.Tables(0).Rows(0).Item("DocStatus")
                                    End If

                                    'Item
                                    Dim RcvQty As Integer = PoObj.GetReceivedQty(txtRefDocNo.Text, .Rows(i).Cells(1).Value, .Rows(i).Cells(8).Value, CV.Boolean(.Rows(i).Cells(3).Value))

                                    ' When the PO status is anything but Pending, such as
                                    ' Approved, Update_ReceivedQty gets this line's base-unit
                                    ' quantity alone.
                                    If DocStatus <> "Pending" Then

                                        With PODetailRec
                                            .PONo = txtRefDocNo.Text
                                            .ItemCode = TransacDetailRec.ItemCode
                                            .IsFree = TransacDetailRec.IsFree
                                            .UnitCode = TransacDetailRec.UnitCode
                                            .ReceiveQty = TransacDetailRec.Qty
                                        End With
                                        Success = PoObj.Update_ReceivedQty(PODetailRec)
                                        If Not Success Then Exit For

                                    Else
                                        'Update Quantity 
                                        Dim PendingQty As Integer = .Rows(i).Cells(17).Value
                                        Dim GoodsValue As Integer = .Rows(i).Cells(19).Value
                                        ' Column 17 holds the PO quantity and column 19 the
                                        ' received quantity, both in the selected unit. A line
                                        ' whose two values were equal when it was entered is not
                                        ' written to the PO.
                                        If PendingQty <> GoodsValue Then
                                            ' A receipt saved before takes its own earlier
                                            ' quantity of the line off before adding the new one.
                                            For Each OldRow As DataRow In dsOldDetail.Tables(0).Rows
                                                If OldRow("ItemCode") = TransacDetailRec.ItemCode And OldRow("UnitCode") = TransacDetailRec.UnitCode And CV.Bit(OldRow("IsFree")) = TransacDetailRec.IsFree Then RcvQty -= CV.Integer(OldRow("Qty"))
                                            Next
                                            ' The PO's received quantity, minus this document's
                                            ' earlier saved quantity for the line, plus the new
                                            ' quantity. Example: 24 received of which 12 came from
                                            ' this document, new quantity 18: 24 - 12 + 18 = 30.
                                            QtyFactor = TransacDetailRec.Qty
                                            With PODetailRec
                                                .PONo = txtRefDocNo.Text
                                                .ItemCode = TransacDetailRec.ItemCode
                                                .IsFree = TransacDetailRec.IsFree
                                                .UnitCode = TransacDetailRec.UnitCode
                                                .ReceiveQty = QtyFactor + RcvQty 'Add QTY
                                            End With
                                            Success = PoObj.Update_ReceivedQty(PODetailRec)
                                            If Not Success Then Exit For
                                        End If
                                    End If
                                End If

                                ' Keeps the form responsive while lines are written; IsLoading
                                ' blocks a second save in the meantime.
                                Application.DoEvents()
                            Next
                        End With

                        ' The PO becomes Completed only when the open quantities in column 18 sum
                        ' to zero over all rows; otherwise it stays Pending. Rows leaving 0 and 2
                        ' open give 2, so Pending. The sum is added into the field
                        ' tmpTotalPending.
                        If txtRefDocNo.Text.Trim <> "" And Success = True Then

                            ' Check Flag  Pending and Completed
                            With dgvGoodsReceived
                                For i As Integer = 0 To .Rows.Count - 1
                                    tmpTotalPending += .Rows(i).Cells(18).Value
                                Next
                            End With

                            If tmpTotalPending = 0 Then
                                DocStatus_PO = "Completed"
                            Else
                                DocStatus_PO = "Pending"
                            End If
                            'Update To Purchase Order
                            Success = PoObj.Update_DocumentStatus(txtRefDocNo.Text, DocStatus_PO)
                            ' A failed status update undoes the whole save; Exit Function then
                            ' returns False, and the Finally block still runs.
                            If Not Success Then
                                IsLoading = False
                                Cursor.Current = Cursors.Default
                                TransacObj.ROLLBACK_TRANS()

                                Dim msg As String = "This referent document No. has been updated by the other machine."
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Referent Document No.", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Exit Function
                            End If
                        End If

                        ' Only a new document passes its generated number to rd.UpdateDocNo, and
                        ' only after header, lines and PO updates succeeded.
                        If NewDocument And Success Then
                            Success = rd.UpdateDocNo(TransacRec.BranchCode, lblDocNo.Text, DocNumber.TransactionType.Received_Supplier)
                        End If

                        If Success Then
                            ' The stamp is read again after commit so the next save's concurrency
                            ' check compares against this save. Clearing NewDocument makes that
                            ' save update this header and replace its lines rather than create a
                            ' new document. The warehouse, supplier and reference panels are
                            ' locked once the document exists.
                            TransacObj.COMMIT_TRANS()
                            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "A")
                            IsModified = False

                            Dim msg As String = "The data have been successfully saved."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                            NewDocument = False
                            pnlRef.Enabled = False
                            pnlRefInvoice.Enabled = False
                            pnlSupplier.Enabled = False
                            pnlWarehouse.Enabled = False
                            pnlRefInvoice.Enabled = False
                            IsAddItem = False

                            btnAddAllPending.Enabled = False
                            txtItemCode.Focus()

                            If rGroupPermission.Approved = RecordPermission.Allow Then
                                btnApproved.Enabled = True : btnApproved.Visible = True
                            Else
                                btnApproved.Enabled = False : btnApproved.Visible = False
                            End If

                        Else
                            ' Success can be False here from a detail insert or a
                            ' received-quantity update; the whole transaction is undone.
                            TransacObj.ROLLBACK_TRANS()
                            MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    Catch ex As Exception
                        ' An exception anywhere after BEGIN_TRANS rolls back all header, line and
                        ' PO changes made so far.
                        Success = False

                        IsLoading = False
                        Cursor.Current = Cursors.Default
                        TransacObj.ROLLBACK_TRANS()
                        MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        ' Runs on every way out of the Try, including the retry return and Exit
                        ' Function, so IsLoading is cleared however the save ends.
                        IsLoading = False
                        Cursor.Current = Cursors.Default
                    End Try


                    ' True only when the transaction was committed.
                    Return Success
                End If

            End If
        End If

    End Function


End Class
