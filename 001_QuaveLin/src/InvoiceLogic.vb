' Recalculates a saved invoice's line and header totals after pricing and promotion changes,
' reading and writing through the Invoice object and using the shared DocNo, Use_*_No, VatType and
' TaxRate values that come in through the Imports of Invoice. Get_Promotion_By_Attribute must run
' first, because it stores the promotion numbers that Update_Invoice and Verify_UnitPrice read.
' Update_Invoice runs the full chain: optional repricing, reset of line amounts and VAT, the four
' item and group promotions in priority order, then the customer, percentage and fixed bill
' discounts, and finally the header totals and VAT. Update_Invoice_BillDiscount repeats only the
' bill-level part of that chain. Every method except Calculate_Vat, Calculate_DiscPerAmt and
' Check_OverFOCAmount uses the shared result field to build its return value.
Imports QuaveLin.Invoice

Public Class InvoiceLogic

    ''' <summary>
    ''' A single shared flag that most methods overwrite before returning. Callers should read the
    ''' return value, not this field, because the next call replaces it.
    ''' </summary>
    Private Shared result As Boolean = False


#Region "Update_Invoice"
    ''' <summary>
    ''' Looks up one promotion number for the customer for each promotion type code and stores it in
    ''' a shared Invoice field. FRI goes into Use_DCI2_No and FRG into Use_DCG2_No. An exception
    ''' returns False, and any fields assigned before the failure keep their new values.
    ''' </summary>
    Friend Shared Function Get_Promotion_By_Attribute(ByRef PromotionObj As Promotion, ByVal xCustNo As String) As Boolean
        Try
            Invoice.Use_PriceList_No = PromotionLogic.Set_Promotion(PromotionObj, "GPL", xCustNo)
            Invoice.Use_DCI_No = PromotionLogic.Set_Promotion(PromotionObj, "DCI", xCustNo)
            Invoice.Use_DCG_No = PromotionLogic.Set_Promotion(PromotionObj, "DCG", xCustNo)
            Invoice.Use_DCI2_No = PromotionLogic.Set_Promotion(PromotionObj, "FRI", xCustNo)
            Invoice.Use_DCG2_No = PromotionLogic.Set_Promotion(PromotionObj, "FRG", xCustNo)
            Invoice.Use_ComboSet_No = PromotionLogic.Set_Promotion(PromotionObj, "CBS", xCustNo)
            Invoice.Use_BillDiscount_No = PromotionLogic.Set_Promotion(PromotionObj, "BLL", xCustNo)
            result = True

        Catch ex As Exception
            result = False

        End Try
        Return result
    End Function


    ''' <summary>
    ''' The caller's order is fixed: reprice, seed totals, delete free lines, reset line amounts,
    ''' apply promotions by priority, then apply the bill discounts and save. Only Verify_UnitPrice,
    ''' Update_Detail_BeforePromotion and Update_Header can turn stepsOk False. The results of the
    ''' other writes are overwritten. Any exception shows a message box and returns False.
    ''' </summary>
    Friend Shared Function Update_Invoice(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion) As Boolean
        Dim rHeader As New Transac.TransacHeaderType
        Dim TotalBeforeDisc As Double
        Dim DiscDCG As Double
        Dim DiscDCI As Double
        Dim DiscF1 As Double
        Dim DiscF2 As Double
        Dim DiscBill As Double
        Dim DiscHeader As Double
        Dim PromotionNoType() As String = New String(3) {}
        Dim PromotionNo As String
        Dim Piority1, Piority2, Piority3, Piority4 As Short
        Dim isDCI As Boolean
        Dim isDCG As Boolean
        Dim isF1 As Boolean
        Dim isF2 As Boolean
        Dim stepsOk As Boolean = True
        Try
            ' Repricing runs only when the setting is the string "1". A failure is recorded in
            ' stepsOk, but the remaining steps still run.
            If LANRERO.Use_Price_Base_on_BigUnit.Equals("1") Then
                If Not Verify_UnitPrice(InvoiceObj, DocNo) Then stepsOk = False
            End If
            ' The header is loaded for the shared DocNo, so discount fields such as DiscPer and
            ' DiscBaht come from the stored header and are not recomputed here.
            InvoiceObj.Get_Header(rHeader, DocNo)

            ' Seeds the running totals from the detail amounts. The tax-only totals start from the
            ' taxed detail amount, and a value of zero marks an invoice whose tax totals are left
            ' untouched further down.
            TotalBeforeDisc = InvoiceObj.Get_Detail_Amount(DocNo)
            rHeader.TotalBeforeDisc = TotalBeforeDisc
            rHeader.TotalAfterDisc = TotalBeforeDisc
            DiscHeader = InvoiceObj.Get_Detail_AmountOfTax(DocNo)
            rHeader.TotalBeforeDiscOfTax = DiscHeader
            rHeader.TotalAfterDiscOfTax = DiscHeader

            ' Removes the free detail rows marked "3" before the promotions add their own again.
            ' The returned flag is overwritten later and does not reach the caller.
            result = InvoiceObj.Delete_Detail_Free(DocNo, "3")
            ' Resets each non-free line's net amount and VAT, so the promotions below start from
            ' the plain line amounts.
            If Not Update_Detail_BeforePromotion(InvoiceObj, DocNo) Then stepsOk = False

            ' Fetches the priority of each promotion number saved by Get_Promotion_By_Attribute.
            ' Sort_Priority turns these four values into the order in which the codes are applied.
            Piority1 = PromotionObj.Get_Promotion_Piority("DCI", Use_DCI_No)
            Piority2 = PromotionObj.Get_Promotion_Piority("DCG", Use_DCG_No)
            Piority3 = PromotionObj.Get_Promotion_Piority("FRI", Use_DCI2_No)
            Piority4 = PromotionObj.Get_Promotion_Piority("FRG", Use_DCG2_No)

            PromotionNoType = PromotionLogic.Sort_Priority(Piority1, Piority2, Piority3, Piority4)
            ' For the current promotion, each flag tells the promotion routine whether another
            ' promotion has a strictly higher priority value. For example, with DCI=1, DCG=3,
            ' FRI=2 and FRG=0, the DCI branch passes isDCG True, isF1 True and isF2 False. Equal
            ' priorities give False. The routine's returned discount is then subtracted from the
            ' running totals.
            For Each PromotionNo In PromotionNoType
                If PromotionNo.Equals("DCI") Then
                    If Piority2 > Piority1 Then
                        isDCG = True
                    Else
                        isDCG = False
                    End If
                    If Piority3 > Piority1 Then
                        isF1 = True
                    Else
                        isF1 = False
                    End If
                    If Piority4 > Piority1 Then
                        isF2 = True
                    Else
                        isF2 = False
                    End If
                    DiscDCI = PromotionLogic.Promotion_Discount_Item(InvoiceObj, PromotionObj, isDCG, isF1, isF2)
                    rHeader.TotalBeforeDisc = rHeader.TotalBeforeDisc - DiscDCI
                    rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - DiscDCI
                    ' The tax-only totals are reduced only when they are nonzero, so an invoice
                    ' without a taxed portion keeps them at zero.
                    If rHeader.TotalBeforeDiscOfTax <> 0 Then
                        rHeader.TotalBeforeDiscOfTax = rHeader.TotalBeforeDiscOfTax - DiscDCI
                        rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - DiscDCI
                    End If
                    isDCI = True
                ElseIf PromotionNo.Equals("DCG") Then
                    If Piority1 > Piority2 Then
                        isDCI = True
                    Else
                        isDCI = False
                    End If
                    If Piority3 > Piority2 Then
                        isF1 = True
                    Else
                        isF1 = False
                    End If
                    If Piority4 > Piority2 Then
                        isF2 = True
                    Else
                        isF2 = False
                    End If
                    DiscDCG = PromotionLogic.Promotion_Discount_Group(InvoiceObj, PromotionObj, isDCI, isF1, isF2)
                    rHeader.TotalBeforeDisc = rHeader.TotalBeforeDisc - DiscDCG
                    rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - DiscDCG
                    If rHeader.TotalBeforeDiscOfTax <> 0 Then
                        rHeader.TotalBeforeDiscOfTax = rHeader.TotalBeforeDiscOfTax - DiscDCG
                        rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - DiscDCG
                    End If
                    isDCG = True
                ElseIf PromotionNo.Equals("FRI") Then
                    If Piority1 > Piority3 Then
                        isDCI = True
                    Else
                        isDCI = False
                    End If
                    If Piority2 > Piority3 Then
                        isDCG = True
                    Else
                        isDCG = False
                    End If
                    If Piority4 > Piority3 Then
                        isF2 = True
                    Else
                        isF2 = False
                    End If
                    DiscF1 = PromotionLogic.Promotion_Free_Item(InvoiceObj, PromotionObj, isDCI, isDCG, isF2)
                    rHeader.TotalBeforeDisc = rHeader.TotalBeforeDisc - DiscF1
                    rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - DiscF1
                    If rHeader.TotalBeforeDiscOfTax <> 0 Then
                        rHeader.TotalBeforeDiscOfTax = rHeader.TotalBeforeDiscOfTax - DiscF1
                        rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - DiscF1
                    End If
                    isF1 = True
                ElseIf PromotionNo.Equals("FRG") Then
                    If Piority1 > Piority4 Then
                        isDCI = True
                    Else
                        isDCI = False
                    End If
                    If Piority2 > Piority4 Then
                        isDCG = True
                    Else
                        isDCG = False
                    End If
                    If Piority3 > Piority4 Then
                        isF1 = True
                    Else
                        isF1 = False
                    End If
                    DiscF2 = PromotionLogic.Promotion_Free_Group(InvoiceObj, PromotionObj, isDCI, isDCG, isF1)
                    rHeader.TotalBeforeDisc = rHeader.TotalBeforeDisc - DiscF2
                    rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - DiscF2
                    If rHeader.TotalBeforeDiscOfTax <> 0 Then
                        rHeader.TotalBeforeDiscOfTax = rHeader.TotalBeforeDiscOfTax - DiscF2
                        rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - DiscF2
                    End If
                    isF2 = True
                End If
                ' Lets the Windows Forms message loop process pending events between promotions,
                ' which keeps the screen responsive while each promotion writes its rows.
                Application.DoEvents()
            Next

            ' Both totals are reset here from the stored detail sum, which replaces the
            ' subtractions made in the loop. Only the OfTax totals carry those subtractions
            ' forward.
            TotalBeforeDisc = 0.0
            TotalBeforeDisc = InvoiceObj.Get_BeforeDisc_Sum_Detail(rHeader.DocNo)
            rHeader.TotalBeforeDisc = TotalBeforeDisc
            rHeader.TotalAfterDisc = TotalBeforeDisc

            ' Rounds to two places first, so the customer bill discount is computed on the same
            ' rounded base that is later saved.
            rHeader.TotalAfterDisc = LANRERO.CRound(rHeader.TotalAfterDisc, 2)
            DiscBill = PromotionLogic.BillDiscount_By_Customer(InvoiceObj, PromotionObj, rHeader.TotalAfterDisc)
            DiscBill = LANRERO.CRound(DiscBill, 2)
            rHeader.CustDisc = DiscBill
            rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - DiscBill
            If rHeader.TotalBeforeDiscOfTax <> 0 Then
                rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - DiscBill
            End If
            ' The percentage amount comes from the detail net amount, not from the TotalAfterDisc
            ' argument. Calculate_DiscPerAmt shows the base it uses.
            rHeader.DiscPerAmt = Calculate_DiscPerAmt(InvoiceObj, rHeader.TotalAfterDisc, rHeader.DiscPer)
            rHeader.DiscPerAmt = LANRERO.CRound(rHeader.DiscPerAmt, 2)

            ' Spreads the percentage amount over the lines before it is taken off the header
            ' total, so line VAT reflects the share.
            Avg_BillDiscPer(InvoiceObj, rHeader.TotalAfterDisc, rHeader.DiscPerAmt)
            rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - rHeader.DiscPerAmt
            If rHeader.TotalBeforeDiscOfTax <> 0 Then
                rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - rHeader.DiscPerAmt
            End If
            ' The fixed bill discount comes from the loaded header. It is rounded, spread over the
            ' lines, and then subtracted, always after the percentage discount.
            rHeader.DiscBaht = LANRERO.CRound(rHeader.DiscBaht, 2)
            Avg_BillDiscBaht(InvoiceObj, rHeader.TotalAfterDisc, rHeader.DiscBaht)
            rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - rHeader.DiscBaht
            If rHeader.TotalBeforeDiscOfTax <> 0 Then
                rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - rHeader.DiscBaht
            End If

            ' Saves the discount fields first. Update_Header then recomputes the final totals and
            ' VAT from the detail rows and the discounts just set.
            result = InvoiceObj.Update_Header_Discount(rHeader)
            If Not Update_Header(InvoiceObj, rHeader) Then stepsOk = False

            ' Sets the shared FOC_OVER flag after the totals are saved, so the check sees the
            ' final free-goods rows.
            FOC_OVER = Check_OverFOCAmount(InvoiceObj)

            result = stepsOk

        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Reruns only the bill-level stage: customer discount, percentage discount and fixed discount,
    ''' then header totals. Item and group promotions are left as stored. The return reflects only
    ''' whether Update_Header succeeded, and an exception shows a message box and returns False.
    ''' </summary>
    Friend Shared Function Update_Invoice_BillDiscount(ByRef InvoiceObj As Invoice, ByRef PromotionObj As Promotion) As Boolean
        Dim rHeader As New Transac.TransacHeaderType
        Dim TotalBeforeDisc As Double
        Dim DiscBill As Double
        Try
            ' Removes only the free rows that Delete_Detail_FreeByBLL selects for "3", leaving the
            ' rows created by the item and group promotions in place.
            result = InvoiceObj.Delete_Detail_FreeByBLL(DocNo, "3")

            InvoiceObj.Get_Header(rHeader, DocNo)
            ' Restarts the after-discount tax total from the stored before-discount value, so the
            ' bill discounts below are subtracted from that value rather than from a previously
            ' saved result.
            rHeader.TotalAfterDiscOfTax = rHeader.TotalBeforeDiscOfTax

            TotalBeforeDisc = 0.0
            ' The before-discount total is taken from the detail rows as they stand, so it already
            ' includes any item and group promotion effects saved earlier.
            TotalBeforeDisc = InvoiceObj.Get_BeforeDisc_Sum_Detail(rHeader.DocNo)
            rHeader.TotalBeforeDisc = TotalBeforeDisc
            rHeader.TotalAfterDisc = TotalBeforeDisc

            rHeader.TotalAfterDisc = LANRERO.CRound(rHeader.TotalAfterDisc, 2)
            DiscBill = PromotionLogic.BillDiscount_By_Customer(InvoiceObj, PromotionObj, rHeader.TotalAfterDisc)
            DiscBill = LANRERO.CRound(DiscBill, 2)
            rHeader.CustDisc = DiscBill
            rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - DiscBill
            If rHeader.TotalBeforeDiscOfTax <> 0 Then
                rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - DiscBill
            End If
            rHeader.DiscPerAmt = Calculate_DiscPerAmt(InvoiceObj, rHeader.TotalAfterDisc, rHeader.DiscPer)
            rHeader.DiscPerAmt = LANRERO.CRound(rHeader.DiscPerAmt, 2)
            Avg_BillDiscPer(InvoiceObj, rHeader.TotalAfterDisc, rHeader.DiscPerAmt)
            rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - rHeader.DiscPerAmt
            If rHeader.TotalBeforeDiscOfTax <> 0 Then
                rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - rHeader.DiscPerAmt
            End If
            rHeader.DiscBaht = LANRERO.CRound(rHeader.DiscBaht, 2)
            Avg_BillDiscBaht(InvoiceObj, rHeader.TotalAfterDisc, rHeader.DiscBaht)
            rHeader.TotalAfterDisc = rHeader.TotalAfterDisc - rHeader.DiscBaht
            If rHeader.TotalBeforeDiscOfTax <> 0 Then
                rHeader.TotalAfterDiscOfTax = rHeader.TotalAfterDiscOfTax - rHeader.DiscBaht
            End If
            result = InvoiceObj.Update_Header_Discount(rHeader)
            ' The header save result is kept apart because Check_OverFOCAmount runs after it and
            ' the shared result field is easy to overwrite.
            Dim headerSaved As Boolean = Update_Header(InvoiceObj, rHeader)

            FOC_OVER = Check_OverFOCAmount(InvoiceObj)

            result = headerSaved
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reprices detail lines from the price list stored in Use_PriceList_No. For each item, the
    ''' price record's UnitPrice divided by its UnitFactor gives a price per base unit. Each line of
    ''' that item then gets Price = that rate × line UnitFactor and Amount = Price × Qty /
    ''' UnitFactor. For example, 120 over 12 gives 10, a line with UnitFactor 6 gets Price 60, and
    ''' Qty 30 gives Amount 300. Any exception shows a message box and returns False.
    ''' </summary>
    Private Shared Function Verify_UnitPrice(ByRef InvoiceObj As Invoice, ByVal xDocNo As String) As Boolean
        'VerifyUnitPrice
        Dim UnitObj As UnitOfItem
        Dim UnitNo As Integer
        Dim ItemCode As String
        Dim xUnitOfItem As UnitOfItem.UnitOfItemType
        Dim ds As DataSet
        Dim dsUnitOfItem As DataSet
        Dim rows As DataRow
        Dim rowsUnitOfItem As DataRow
        Dim seq As Short
        Dim tax As Double
        Dim Factor As Double
        Dim UnitFactor As Double
        Dim Price As Double
        Dim DiscPer As Double
        Dim DiscBaht As Double
        Dim AddPer As Double
        Dim AddBaht As Double
        Dim Amount As Double
        Dim AmountOfTax As Double
        Dim NetAmount As Double
        Dim VatAmount As Double
        Dim VatStatus As String
        Dim Qty As Integer
        Dim Factor6 As Double
        Dim Factor7 As Double
        Try
            UnitObj = New UnitOfItem
            ds = New DataSet
            ' Works through one row per item code and looks up the unit record with the code and
            ' the item's summed order quantity. The value read from CountItem is overwritten
            ' before it is used.
            Call InvoiceObj.Select_Detail_byItem(ds, DocNo)
            ItemCode = ""
            UnitNo = 0
            Factor = 0.0
            For Each rows In ds.Tables("DetailItem").Rows
                ItemCode = CV.String(rows.Item("ItemCode"))
                NetAmount = CV.Integer(rows.Item("CountItem"))
                UnitNo = CV.Integer(rows.Item("SumOrderQty"))
                xUnitOfItem = New UnitOfItem.UnitOfItemType
                Call UnitObj.Get_UnitOfItem_byFactor(xUnitOfItem, Use_PriceList_No, ItemCode, UnitNo)
                ' Items with no matching price-list record keep their stored line prices.
                If xUnitOfItem.IsRecord Then
                    Factor = xUnitOfItem.UnitPrice / xUnitOfItem.UnitFactor
                    dsUnitOfItem = New DataSet
                    Call InvoiceObj.Select_Detail(dsUnitOfItem, DocNo, ItemCode)
                    For Each rowsUnitOfItem In dsUnitOfItem.Tables("Detail").Rows
                        seq = CV.Integer(rowsUnitOfItem.Item("Seq"))
                        ItemCode = CV.String(rowsUnitOfItem.Item("ItemCode"))
                        UnitFactor = CV.Double(rowsUnitOfItem.Item("UnitFactor"))
                        Price = CV.Double(rowsUnitOfItem.Item("Price"))
                        Amount = CV.Double(rowsUnitOfItem.Item("Amount"))
                        VatStatus = CV.String(rowsUnitOfItem.Item("VatStatus"))
                        Qty = CV.Integer(rowsUnitOfItem.Item("Qty"))
                        Factor6 = CV.Double(rowsUnitOfItem.Item("Factor6"))
                        Factor7 = CV.Double(rowsUnitOfItem.Item("Factor7"))

                        ' The quotient keeps its fraction, so Qty 30 over UnitFactor 12 gives 2.5.
                        ' A UnitFactor of zero makes the division throw, which is caught
                        ' below.
                        Dim i As Double = CDec(Qty) / CDec(UnitFactor)
                        Price = Factor * UnitFactor
                        Amount = Price * i
                        ' The net amount is the new amount rounded to four places, with no
                        ' discount applied. The promotions and bill discounts adjust the lines
                        ' later.
                        NetAmount = CRound(Amount, 4)
                        AmountOfTax = CRound(CV.Double(rowsUnitOfItem.Item("AmountOfTax")), 4)

                        ' When Factor6 is 1 and Factor7 is positive, VAT is taken on the stored
                        ' AmountOfTax instead of the repriced net amount.
                        If Factor6.Equals(1) AndAlso Factor7 > 0 Then
                            VatAmount = Calculate_Vat(AmountOfTax, VatStatus)
                        Else
                            VatAmount = Calculate_Vat(NetAmount, VatStatus)
                        End If
                        ' Individual update results are not checked. Result is set to True once
                        ' every row has been processed without an exception.
                        result = InvoiceObj.Update_Detail_Price(DocNo, seq, ItemCode, Price _
                                                        , Amount, NetAmount, VatAmount, AmountOfTax)

                        Application.DoEvents()
                    Next
                End If

                Application.DoEvents()
            Next
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Verify_UnitPrice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' VAT is charged only when VatStatus is "1", and any other status gives 0. With TaxRate 7, an
    ''' include-VAT ("IV") amount of 107 gives 107 × 7 / 107 = 7, and an exclusive amount of 100
    ''' gives 100 × 7 / 100 = 7. The result is not rounded. Any exception, such as a null VatStatus,
    ''' returns 0.
    ''' </summary>
    Friend Shared Function Calculate_Vat(ByVal Amount As Double, ByVal VatStatus As String) As Double
        'http://www.rd.go.th/publish/6407.0.html?id=adm
        Dim vatAmt As Double = 0.0
        Dim xVatType As String
        Dim xTaxRate As Double
        Try
            xVatType = VatType
            xTaxRate = TaxRate

            If VatStatus.Equals("1") Then
                If xVatType.Equals("IV") Then   'Include Vat
                    vatAmt = Amount * (xTaxRate / (100 + xTaxRate))
                Else
                    vatAmt = Amount * (xTaxRate / 100)
                End If
            Else
                vatAmt = 0
            End If
        Catch ex As Exception
            vatAmt = 0
        End Try
        Calculate_Vat = vatAmt
    End Function


    ''' <summary>
    ''' Returns DiscPer percent of the detail net amount that qualifies for the percentage discount,
    ''' rounded to two places. For example, DiscPer 2.5 on a net amount of 1000 gives 25.00. The
    ''' TotalAfterDisc argument is not used. A DiscPer of zero returns zero.
    ''' </summary>
    Private Shared Function Calculate_DiscPerAmt(ByRef InvoiceObj As Invoice, ByVal TotalAfterDisc As Double, ByVal DiscPer As Double) As Double
        'http://www.rd.go.th/publish/6407.0.html?id=adm
        Dim dPer As Double
        Dim NetSum As Double
        Dim dAmt As Double
        ' This read is outside the Try, so a failure here reaches the caller's own handler instead
        ' of the message shown below.
        Dim NetAmount As Double = InvoiceObj.Get_Detail_NetAmount_ForDiscPer(DocNo)
        Try
            If DiscPer = 0 Then
                dAmt = 0
                dPer = 0
            Else
                dPer = CRound(DiscPer, 2)
                dAmt = CRound(NetAmount * dPer / 100, 2)
            End If
        Catch ex As Exception
            dAmt = 0
            MessageBox.Show("ERROR : " & ex.Message, "Calculate_DiscPerAmt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Calculate_DiscPerAmt = dAmt
    End Function

    ''' <summary>
    ''' Splits DiscPerAmt over the qualifying lines in proportion to each line's net amount. For
    ''' example, 25 over lines of 600 and 400 out of 1000 gives 15 and 10. Each line's share and VAT
    ''' are saved on the line record, and the reduced net amount is used only to work out that VAT.
    ''' </summary>
    Private Shared Function Avg_BillDiscPer(ByRef InvoiceObj As Invoice, ByVal TotalAfterDisc As Double, ByVal DiscPerAmt As Double) As Boolean
        'http://www.rd.go.th/publish/6407.0.html?id=adm
        Dim rDetail As New Transac.TransacDetailType
        Dim ds As DataSet
        Dim rows As DataRow
        Dim seq As Short
        Dim tax As Double
        Dim VatStatus As String
        Dim ItemCode As String
        Dim AvgDiscPer As Double
        Dim NetAmount As Double
        Dim VatAmount As Double
        Dim mycostNet As Double
        Dim SumAll As Double = 0.0
        Dim SumAvgDiscPer As Double = 0.0
        ' The divisor comes from the same qualifying query that Calculate_DiscPerAmt uses, so the
        ' shares are measured against the base the amount was taken from.
        Dim NetAmountTotal As Double = InvoiceObj.Get_Detail_NetAmount_ForDiscPer(DocNo)
        Dim Factor6 As Double
        Try
            ds = New DataSet
            Call InvoiceObj.Select_Detail_ForDiscPer(ds, DocNo)
            For Each rows In ds.Tables("Detail").Rows
                seq = CV.Integer(rows.Item("Seq"))
                ItemCode = CV.String(rows.Item("ItemCode"))
                NetAmount = CV.Double(rows.Item("NetAmount"))
                VatAmount = CV.Double(rows.Item("VatAmount"))
                VatStatus = CV.String(rows.Item("VatStatus"))
                mycostNet = CV.Double(rows.Item("Cost"))
                Factor6 = CV.Double(rows.Item("Factor6"))
                ' When the qualifying total is zero or negative, every line gets a share of zero
                ' instead of a division.
                If NetAmountTotal > 0 Then
                    AvgDiscPer = (DiscPerAmt / NetAmountTotal) * NetAmount
                Else
                    AvgDiscPer = 0
                End If

                ' Each share is rounded separately, so the shares need not add up exactly to the
                ' total. For example, 10 over three equal lines gives 3.33 each, 9.99 in all.
                AvgDiscPer = CRound(AvgDiscPer, 2)
                SumAvgDiscPer = SumAvgDiscPer + AvgDiscPer
                NetAmount = NetAmount - AvgDiscPer

                rDetail.IsRecord = True
                rDetail.DocNo = DocNo
                rDetail.Seq = seq
                rDetail.ItemCode = ItemCode
                rDetail.IsFree = 0
                rDetail.AvgDiscPer = AvgDiscPer

                ' Lines with Factor6 equal to 1 keep their stored VAT. Every other line's VAT is
                ' recomputed on its net amount after the share is taken off.
                If Factor6.Equals(1) Then
                    rDetail.VatAmount = VatAmount
                Else
                    VatAmount = Calculate_Vat(NetAmount, VatStatus)
                    rDetail.VatAmount = VatAmount
                End If

                ' The return reflects the last line's update. With no qualifying rows, the loop
                ' never assigns result, so the method returns whatever the shared field last held.
                result = InvoiceObj.Update_Detail_DiscPer(rDetail)
                Application.DoEvents()
            Next
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Avg_BillDiscPer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Spreads the fixed bill discount over the lines selected by the DiscBaht queries, using the
    ''' same proportional share, per-line rounding and VAT rule as Avg_BillDiscPer. For example, 30
    ''' over lines of 200 and 100 out of 300 gives 20 and 10.
    ''' </summary>
    Private Shared Function Avg_BillDiscBaht(ByRef InvoiceObj As Invoice, ByVal TotalAfterDisc As Double, ByVal DiscBaht As Double) As Boolean
        'http://www.rd.go.th/publish/6407.0.html?id=adm
        Dim rDetail As New Transac.TransacDetailType
        Dim ds As DataSet
        Dim rows As DataRow
        Dim seq As Short
        Dim tax As Double
        Dim VatStatus As String
        Dim ItemCode As String
        Dim AvgDiscBaht As Double
        Dim NetAmount As Double
        Dim VatAmount As Double
        Dim mycostNet As Double
        Dim SumAll As Double = 0.0
        Dim SumAvgDiscBaht As Double = 0.0
        Dim NetAmountTotal As Double = InvoiceObj.Get_Detail_NetAmount_ForDiscBaht(DocNo)
        Dim Factor6 As Double
        Try
            ds = New DataSet
            Call InvoiceObj.Select_Detail_ForDiscBaht(ds, DocNo)
            For Each rows In ds.Tables("Detail").Rows
                seq = CV.Integer(rows.Item("Seq"))
                ItemCode = CV.String(rows.Item("ItemCode"))
                NetAmount = CV.Double(rows.Item("NetAmount"))
                VatAmount = CV.Double(rows.Item("VatAmount"))
                VatStatus = CV.String(rows.Item("VatStatus"))
                mycostNet = CV.Double(rows.Item("Cost"))
                Factor6 = CV.Double(rows.Item("Factor6"))
                ' A zero or negative total gives every line a zero share.
                If NetAmountTotal > 0 Then
                    AvgDiscBaht = (DiscBaht / NetAmountTotal) * NetAmount
                Else
                    AvgDiscBaht = 0
                End If
                AvgDiscBaht = CRound(AvgDiscBaht, 2)
                SumAvgDiscBaht = SumAvgDiscBaht + AvgDiscBaht
                NetAmount = NetAmount - AvgDiscBaht

                rDetail.IsRecord = True
                rDetail.DocNo = DocNo
                rDetail.Seq = seq
                rDetail.ItemCode = ItemCode
                rDetail.IsFree = 0
                rDetail.AvgDiscBaht = AvgDiscBaht

                If Factor6.Equals(1) Then
                    rDetail.VatAmount = VatAmount
                Else
                    VatAmount = Calculate_Vat(NetAmount, VatStatus)
                    rDetail.VatAmount = VatAmount
                End If

                ' As in the percentage version, the return is the last update's result, or the
                ' shared field's previous value when there are no rows.
                result = InvoiceObj.Update_Detail_DiscBaht(rDetail)
                Application.DoEvents()
            Next
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Avg_BillDiscBaht", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Runs only over non-free lines and resets each net amount to the line amount rounded to four
    ''' places, then recomputes VAT using the same Factor6 and Factor7 rule as Verify_UnitPrice.
    ''' Math.Round with no mode rounds midpoints to even. Returns True once the loop finishes.
    ''' </summary>
    Friend Shared Function Update_Detail_BeforePromotion(ByRef InvoiceObj As Invoice, ByVal xDocNo As String) As Boolean
        Dim rDetail As New Transac.TransacDetailType
        Dim ds As DataSet
        Dim rows As DataRow
        Dim seq As Short
        Dim tax As Double
        Dim VatStatus As String
        Dim ItemCode As String
        Dim Amount As Double
        Dim NetAmount As Double
        Dim VatAmount As Double
        Dim Factor6 As Double
        Dim Factor7 As Double
        Dim AmountOfTax As Double
        Try
            ds = New DataSet
            Call InvoiceObj.Select_Detail_byFree(ds, xDocNo, False)
            For Each rows In ds.Tables("Detail").Rows
                seq = CV.Integer(rows.Item("Seq"))
                ItemCode = CV.String(rows.Item("ItemCode"))
                Amount = CV.Double(rows.Item("Amount"))
                VatStatus = CV.String(rows.Item("VatStatus"))
                Factor6 = CV.Double(rows.Item("Factor6"))
                Factor7 = CV.Double(rows.Item("Factor7"))
                NetAmount = Math.Round(Amount, 4)
                AmountOfTax = Math.Round(CV.Double(rows.Item("AmountOfTax")), 4)
                If Factor6.Equals(1) AndAlso Factor7 > 0 Then
                    VatAmount = Calculate_Vat(AmountOfTax, VatStatus)
                Else
                    VatAmount = Calculate_Vat(NetAmount, VatStatus)
                End If
                result = InvoiceObj.Update_Detail_BeforePromotion(xDocNo, seq, ItemCode, False, NetAmount, VatAmount, AmountOfTax)
                Application.DoEvents()
            Next
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Detail_BeforePromotion", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Builds the final header totals from the detail rows and the header's discount fields, then
    ''' saves them. For example, a before-discount sum of 1000 with CustDisc 20, ShopTypeDisc 0,
    ''' DiscBaht 10 and DiscPerAmt 25 gives an after-discount total of 945 before VAT is settled.
    ''' </summary>
    Private Shared Function Update_Header(ByRef InvoiceObj As Invoice _
                                          , ByRef rHeader As Transac.TransacHeaderType) As Boolean
        Dim NetAmount As Double = 0.0
        Dim VatAmount As Double = 0.0
        Dim BeforeDisc As Double = 0.0
        Dim AfterDisc As Double = 0.0
        Dim AmountNonVat As Double = 0.0
        Dim VatAmount_AX As Double = 0.0
        Dim VatTotal As Double = 0.0
        Dim BeforeDiscOfTax As Double = 0.0
        Dim AfterDiscOfTax As Double = 0.0
        Dim NetAmountOfTax As Double = 0.0
        Try
            BeforeDisc = InvoiceObj.Get_BeforeDisc_Sum_Detail(DocNo)
            BeforeDisc = CRound(BeforeDisc, 2)
            AfterDisc = BeforeDisc _
                        - rHeader.CustDisc - rHeader.ShopTypeDisc _
                        - rHeader.DiscBaht - rHeader.DiscPerAmt
            AfterDisc = CRound(AfterDisc, 2)

            BeforeDiscOfTax = CRound(rHeader.TotalBeforeDiscOfTax, 2)
            AfterDiscOfTax = CRound(rHeader.TotalAfterDiscOfTax, 2)

            AmountNonVat = InvoiceObj.Get_NetAmount_NonVat(rHeader.DocNo)
            AmountNonVat = CRound(AmountNonVat, 2)

            ' VatTotal and VatAmount_AX are read here, but the totals below do not use them.
            If InvoiceObj.Exist_SystemConf("VatTotal_AX") Then
                VatTotal = InvoiceObj.Get_SystemConf_Value1("VatTotal_AX")
            End If

            VatAmount_AX = InvoiceObj.Get_Detail_VatAmount_AX(DocNo)
            ' When any detail line is taxed, VAT and net come from the stored line sums. For
            ' include-VAT ("IV"), the after-discount total is net minus VAT, replacing the value
            ' built from the discounts. For other VAT types, net is the after-discount total plus
            ' VAT.
            result = InvoiceObj.Exist_Detail_TAX(DocNo)
            If result Then
                VatAmount = InvoiceObj.Get_Detail_VatAmount(DocNo)
                NetAmount = InvoiceObj.Get_Detail_NetAmount(DocNo)
                NetAmountOfTax = InvoiceObj.Get_Detail_NetAmountOfTax(DocNo)
                If VatType.ToUpper.Equals("IV") Then  'Include Vat
                    VatAmount = CRound(VatAmount, 2)
                    NetAmount = CRound(NetAmount, 2)
                    AfterDisc = NetAmount - VatAmount
                    If rHeader.TotalBeforeDiscOfTax <> 0 Then
                        NetAmountOfTax = CRound(NetAmountOfTax, 2)
                        AfterDiscOfTax = NetAmountOfTax - VatAmount
                    End If
                Else
                    VatAmount = CRound(VatAmount, 2)
                    AfterDisc = CRound(AfterDisc, 2)
                    NetAmount = AfterDisc + VatAmount
                    If rHeader.TotalBeforeDiscOfTax <> 0 Then
                        AfterDiscOfTax = CRound(AfterDiscOfTax, 2)
                        NetAmountOfTax = AfterDiscOfTax + VatAmount
                    End If
                End If
            Else
                ' With no taxed lines, VAT is computed on the after-discount total minus the
                ' non-VAT amount, with status "1" forcing a charge. With TaxRate 7 and 945 less
                ' 45, exclusive VAT is 63 and net is 1008. Include-VAT gives 58.88, leaving 886.12
                ' after discount, with 945 as the net.
                If AmountNonVat > 0 Then
                    VatAmount = Calculate_Vat(AfterDisc - AmountNonVat, "1")
                Else
                    VatAmount = Calculate_Vat(AfterDisc, "1")
                End If
                VatAmount = CRound(VatAmount, 2)

                If VatType.ToUpper.Equals("IV") Then  'Include Vat
                    NetAmount = AfterDisc
                    AfterDisc = NetAmount - VatAmount
                Else
                    NetAmount = AfterDisc + VatAmount
                End If

                AfterDiscOfTax = 0
                NetAmountOfTax = 0
            End If


            rHeader.TotalBeforeDisc = BeforeDisc
            rHeader.TotalAfterDisc = AfterDisc
            rHeader.VatTotal = VatAmount
            rHeader.NetTotal = NetAmount
            ' The non-VAT amount is written into the header's CreditLimit field.
            rHeader.CreditLimit = AmountNonVat
            rHeader.TotalAfterDiscOfTax = AfterDiscOfTax
            rHeader.NetTotalOfTax = NetAmountOfTax
            result = InvoiceObj.Update_Header(rHeader)
        Catch ex As Exception
            result = False
            MessageBox.Show("ERROR : " & ex.Message, "Update_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns True only when the free-goods amount is strictly greater than the detail amount
    ''' total. Equal amounts, or any exception, give False.
    ''' </summary>
    Friend Shared Function Check_OverFOCAmount(ByRef InvoiceObj As Invoice) As Boolean
        Try
            Dim FOCAmount As Double = InvoiceObj.Get_Detail_FOCAmount(DocNo)
            Dim NetAmount As Double = InvoiceObj.Get_Detail_Amount(DocNo)
            If FOCAmount > NetAmount Then
                Check_OverFOCAmount = True
            Else
                Check_OverFOCAmount = False
            End If
        Catch ex As Exception
            Check_OverFOCAmount = False
        End Try
    End Function
#End Region

End Class
