' Holds the invoice form's discount and totals logic: item discount fields recompute the current
' line's discount labels, and the bill-level flow spreads bill, header-percent and header-baht
' discounts across the non-free rows of dgvDetail. SummaryTotal drives that flow. It sums
' ColNetAmount, calls Calculate_Discount_Header, and then adds up each row's VAT Tag.
' Calculate_Discount_Header runs Calculate_AvgBillDisc, Calculate_AvgDiscPer and
' Calculate_AvgDiscBaht in that order, because each step reads the grid columns the earlier ones
' wrote. The grid is the shared state, and LoadedForm keeps the text-changed handlers idle until
' the form is ready.
Imports System.Math

Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

#Region "Object & Method"

    ''' <summary>
    ''' Recomputes the current line's item discount when the third percent changes: the base is
    ''' quantity times price, so 3 cases at 100 give 300 before any discount.
    ''' </summary>
    Private Sub txtDiscPer3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscPer3.TextChanged
        If LoadedForm Then
            Dim Discount_Total As Double = 0.0
            Dim xAmount As Double = 0.0

            xAmount = CV.Integer(txtQtyCS.Text) * CV.Double(txtPrice.Text)

            Calculate_Discount_Detail(Discount_Total, xAmount)

            lblItemDisc.Text = CV.StringMoney(Discount_Total, 2)

            ' The total line discount is the cascaded item discount plus the free-form other
            ' discount, entered separately.
            lblTotalDiscountD.Text = CV.StringMoney(Discount_Total + CV.Double(txtOtherDisc.Text), 2)
        End If
    End Sub

    ''' <summary>
    ''' Same recomputation as the third-percent handler, triggered by the fixed baht discount.
    ''' </summary>
    Private Sub txtDiscBaht_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscBaht.TextChanged
        If LoadedForm Then
            Dim Discount_Total As Double = 0.0
            Dim xAmount As Double = 0.0

            xAmount = CV.Integer(txtQtyCS.Text) * CV.Double(txtPrice.Text)

            Calculate_Discount_Detail(Discount_Total, xAmount)

            lblItemDisc.Text = CV.StringMoney(Discount_Total, 2)

            lblTotalDiscountD.Text = CV.StringMoney(Discount_Total + CV.Double(txtOtherDisc.Text), 2)
        End If

    End Sub

    Private Sub txtOtherDisc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherDisc.TextChanged
        If LoadedForm Then
            ' Adds to the item discount already shown in the label rather than recalculating it,
            ' so it depends on the other handlers having kept lblItemDisc current.
            lblTotalDiscountD.Text = CV.StringMoney(CV.Double(lblItemDisc.Text) + CV.Double(txtOtherDisc.Text), 2)
        End If
    End Sub

    Private Sub dgvDetail_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellContentClick

    End Sub
    Private Sub dgvDetail_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetail.CellDoubleClick
        ' Reuses the edit button's click logic, so a double-click edits the row only while editing
        ' is allowed.
        If btnEditItem.Enabled Then
            btnEditItem.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Applies the three percentages in cascade, each on what remains after the previous ones, then
    ''' adds the fixed baht amount. Example: amount 1000 with 10%, 5%, 2% and 20 baht gives 100,
    ''' then 900×5% = 45, then 855×2% = 17.1, for a total of 182.1. The result goes both to the
    ''' ByRef argument and to the return value, and any exception leaves it at 0.
    ''' </summary>
    Private Function Calculate_Discount_Detail(ByRef Discount_Total As Double, _
                                               ByVal xAmount As Double) As Double
        Discount_Total = 0
        Try

            Dim Discount_Per1 As Double = CV.Double(txtDiscPer1.Text)
            Dim Discount_Per2 As Double = CV.Double(txtDiscPer2.Text)
            Dim Discount_Per3 As Double = CV.Double(txtDiscPer3.Text)
            Dim Discount_Baht As Double = CV.Double(txtDiscBaht.Text)

            Dim Dis1, Dis2, Dis3 As Double

            Dis1 = xAmount * (Discount_Per1 / 100)

            Dis2 = (xAmount - Dis1) * (Discount_Per2 / 100)

            Dis3 = (xAmount - (Dis1 + Dis2)) * (Discount_Per3 / 100)

            Discount_Total = Dis1 + Dis2 + Dis3 + Discount_Baht

        Catch ex As Exception
            Discount_Total = 0
        End Try
        Return Discount_Total
    End Function

    ''' <summary>
    ''' Bill discount is always read again from txtBillDiscount, overwriting whatever the caller
    ''' passed. The manual percent is taken on the amount left after the bill discount and rounded
    ''' to 2 places, then the baht amount is added. Example: subtotal 1000, bill 100, 5% and 10 baht
    ''' gives a base of 900, 45 + 10 = 55 manual, 155 in total.
    ''' </summary>
    Private Function Calculate_Discount_Header(ByRef Bill_Discount As Double, _
                                               ByRef Manual_Discount As Double, _
                                               ByVal xAmount As Double) As Double

        Bill_Discount = 0
        Manual_Discount = 0
        Try
            Bill_Discount = CV.Double(txtBillDiscount.Text)

            ' set Bill discount into grid
            Calculate_AvgBillDisc(xAmount, Bill_Discount)
            ' reduce netamount with bill discount
            xAmount = xAmount - Bill_Discount

            ' cal manual discount
            Dim Discount_Per As Double = CV.Double(txtDiscPerH.Text)
            Dim Discount_Baht As Double = CV.Double(txtDiscBahtH.Text)

            Dim Dis2 As Double = 0.0
            Dis2 = (xAmount) * (Discount_Per / 100)
            Dis2 = LANRERO.CRound(Dis2, 2)

            Manual_Discount = Dis2 + Discount_Baht

            ' The base here (amount after bill discount) matches the per-row base the allocation
            ' uses: net minus that row's bill share.
            Calculate_AvgDiscPer(xAmount, Dis2)

            ' The baht share is spread over what remains after both the bill and percent
            ' discounts, matching that routine's per-row base.
            Calculate_AvgDiscBaht(xAmount - Dis2, Discount_Baht)

        Catch ex As Exception
            Bill_Discount = 0
            Manual_Discount = 0
        Finally
            ' Runs in Finally, so on failure the labels show the zeros set in the Catch.
            lblManualDiscount.Text = CV.StringMoney(Manual_Discount, 2)
            lblTotalBillDiscount.Text = CV.StringMoney(Bill_Discount + Manual_Discount, 2)
        End Try
        Return Bill_Discount + Manual_Discount

    End Function

    ''' <summary>
    ''' Splits a bill discount over non-free rows in proportion to each row's net amount, rounding
    ''' each share to 2 places. Rounding remainders go to the row with the largest share. Example:
    ''' three rows of 100 with a total of 300 and a discount of 10 give 3.33 each, summing to 9.99,
    ''' so the 0.01 difference is added to the first of them, making 3.34.
    ''' </summary>
    Private Sub Calculate_AvgBillDisc(ByVal xTotalAmount As Double, _
                                      ByVal xBillDiscBaht As Double)
        Try
            Dim xAvgBillDisc As Double = 0.0
            Dim xAvgDisc_Total As Double = 0.0
            Dim xItemCode As String = ""
            Dim xNetAmount As Double = 0.0
            Dim xVatAmount As Double = 0.0
            ' loop rows update Avgill disc
            For Each xRow As DataGridViewRow In dgvDetail.Rows
                If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                    ' cal is not free
                    xItemCode = CV.String(xRow.Cells("ColItemCode").Value)
                    xNetAmount = CV.Double(xRow.Cells("ColNetAmount").Value)
                    xAvgBillDisc = (xBillDiscBaht / xTotalAmount) * xNetAmount
                    xAvgBillDisc = Math.Round(xAvgBillDisc, 2)
                    xRow.Cells("ColAvgBillDisc").Value = CV.StringMoney(xAvgBillDisc, 2)
                    xAvgDisc_Total = xAvgDisc_Total + xAvgBillDisc

                    ' Cal Vat From NetAmount - AvgBillDisc
                    Dim xVatStatus As String = ProdObj.Get_VatStatus(xItemCode)
                    ' VAT is recomputed on the net after this row's bill share. The formatted
                    ' value goes to Value, and the rounded number goes to Tag, which SummaryTotal
                    ' sums.
                    xVatAmount = mFunction.Calculate_Vat(VATTYPE, VATRATE, xVatStatus, xNetAmount - xAvgBillDisc)
                    xRow.Cells("ColVatAmount").Value = CV.StringMoney(xVatAmount, 4)
                    xRow.Cells("ColVatAmount").Tag = Math.Round(xVatAmount, 4)
                End If
                ' Lets the UI process messages between rows during a long loop.
                Application.DoEvents()
            Next

            Dim xDiff_Value As Double = 0.0
            ' Only when the rounded shares do not add back to the full discount is the difference
            ' pushed onto one row.
            If xBillDiscBaht <> xAvgDisc_Total Then
                xDiff_Value = xBillDiscBaht - xAvgDisc_Total
                xDiff_Value = Math.Round(xDiff_Value, 2)
                ' loop rows update Avgill disc
                Dim xIndex As Integer = 0
                Dim xMaxAvgBillDisc As Double = 0.0
                Dim xItemDisc As Double = 0.0
                For Each xRow As DataGridViewRow In dgvDetail.Rows
                    If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                        ' cal is not free
                        xItemDisc = CV.Double(xRow.Cells("ColAvgBillDisc").Value)
                        ' A strict comparison keeps the first row on ties. Because xIndex starts
                        ' at 0, the difference lands on row 0 when no non-free row has a positive
                        ' share.
                        If xItemDisc > xMaxAvgBillDisc Then
                            xIndex = xRow.Index
                            xMaxAvgBillDisc = xItemDisc
                        End If
                    End If
                    Application.DoEvents()
                Next

                ' Update Diff to Large Amt Item
                dgvDetail.Rows(xIndex).Cells("ColAvgBillDisc").Value = xMaxAvgBillDisc + xDiff_Value
            End If

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Calculate_AvgBillDisc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same proportional split and largest-row correction as the bill discount, applied to the
    ''' header percent amount. Errors here are swallowed with no message.
    ''' </summary>
    Private Sub Calculate_AvgDiscPer(ByVal xTotalAmount As Double, _
                                     ByVal xDiscPerAmt As Double)
        Try
            Dim xAvgDiscPer As Double = 0.0
            Dim xAvgDisc_Total As Double = 0.0
            Dim xItemCode As String = ""
            Dim xNetAmount As Double = 0.0
            Dim xVatAmount As Double = 0.0
            ' loop rows update AvgDiscPer
            For Each xRow As DataGridViewRow In dgvDetail.Rows
                If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                    ' cal is not free
                    xItemCode = CV.String(xRow.Cells("ColItemCode").Value)
                    ' Each row's base excludes its bill-discount share, so this must run after
                    ' Calculate_AvgBillDisc.
                    xNetAmount = CV.Double(xRow.Cells("ColNetAmount").Value) - CV.Double(xRow.Cells("ColAvgBillDisc").Value)
                    xAvgDiscPer = (xDiscPerAmt / xTotalAmount) * xNetAmount
                    xAvgDiscPer = Math.Round(xAvgDiscPer, 2)
                    xRow.Cells("ColAvgDiscPer").Value = CV.StringMoney(xAvgDiscPer, 2)
                    xAvgDisc_Total += xAvgDiscPer

                    ' Cal Vat From NetAmount - AvgDiscPer
                    Dim xVatStatus As String = ProdObj.Get_VatStatus(xItemCode)
                    ' Overwrites the VAT written by the bill step, now on net minus both the bill
                    ' and percent shares.
                    xVatAmount = mFunction.Calculate_Vat(VATTYPE, VATRATE, xVatStatus, xNetAmount - xAvgDiscPer)
                    xRow.Cells("ColVatAmount").Value = CV.StringMoney(xVatAmount, 4)
                    xRow.Cells("ColVatAmount").Tag = Math.Round(xVatAmount, 4)
                End If
                Application.DoEvents()
            Next

            Dim xDiff_Value As Double = 0.0
            If xDiscPerAmt <> xAvgDisc_Total Then
                xDiff_Value = xDiscPerAmt - xAvgDisc_Total
                xDiff_Value = Math.Round(xDiff_Value, 2)
                ' loop rows update xAvgDiscPer disc
                Dim xIndex As Integer = 0
                Dim xMaxAvgBillDisc As Double = 0.0
                Dim xItemDisc As Double = 0.0
                For Each xRow As DataGridViewRow In dgvDetail.Rows
                    If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                        ' cal is not free
                        xItemDisc = CV.Double(xRow.Cells("ColAvgDiscPer").Value)
                        If xItemDisc > xMaxAvgBillDisc Then
                            xIndex = xRow.Index
                            xMaxAvgBillDisc = xItemDisc
                        End If
                    End If
                    Application.DoEvents()
                Next

                ' Update Diff to Large Amt Item
                dgvDetail.Rows(xIndex).Cells("ColAvgDiscPer").Value = xMaxAvgBillDisc + xDiff_Value
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Third allocation pass for the header baht amount. Each row's base excludes both earlier
    ''' shares, and its VAT result is the final one that SummaryTotal reads from Tag.
    ''' </summary>
    Private Sub Calculate_AvgDiscBaht(ByVal xTotalAmount As Double, _
                                      ByVal xDiscBaht As Double)
        Try
            Dim xAvgDiscBaht As Double = 0.0
            Dim xAvgDisc_Total As Double = 0.0
            Dim xItemCode As String = ""
            Dim xNetAmount As Double = 0.0
            Dim xVatAmount As Double = 0.0
            ' loop rows update AvgDiscBaht
            For Each xRow As DataGridViewRow In dgvDetail.Rows
                If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                    ' cal is not free
                    xItemCode = CV.String(xRow.Cells("ColItemCode").Value)
                    xNetAmount = CV.Double(xRow.Cells("ColNetAmount").Value) - _
                                        CV.Double(xRow.Cells("ColAvgBillDisc").Value) - _
                                        CV.Double(xRow.Cells("ColAvgDiscPer").Value)
                    xAvgDiscBaht = (xDiscBaht / xTotalAmount) * xNetAmount
                    xAvgDiscBaht = Math.Round(xAvgDiscBaht, 2)
                    xRow.Cells("ColAvgDiscBaht").Value = CV.StringMoney(xAvgDiscBaht, 2)
                    xAvgDisc_Total += xAvgDiscBaht
                    ' Cal Vat From NetAmount - AvgDiscBaht
                    Dim xVatStatus As String = ProdObj.Get_VatStatus(xItemCode)
                    ' After this pass the row VAT is based on net minus the bill, percent and baht
                    ' shares.
                    xVatAmount = mFunction.Calculate_Vat(VATTYPE, VATRATE, xVatStatus, xNetAmount - xAvgDiscBaht)
                    xRow.Cells("ColVatAmount").Value = CV.StringMoney(xVatAmount, 4)
                    xRow.Cells("ColVatAmount").Tag = Math.Round(xVatAmount, 4)
                End If
                Application.DoEvents()
            Next

            Dim xDiff_Value As Double = 0.0
            If xDiscBaht <> xAvgDisc_Total Then
                xDiff_Value = xDiscBaht - xAvgDisc_Total
                xDiff_Value = Math.Round(xDiff_Value, 2)
                ' loop rows update xAvgDiscBaht disc
                Dim xIndex As Integer = 0
                Dim xMaxAvgBillDisc As Double = 0.0
                Dim xItemDisc As Double = 0.0
                For Each xRow As DataGridViewRow In dgvDetail.Rows
                    If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                        ' cal is not free
                        xItemDisc = CV.Double(xRow.Cells("ColAvgDiscBaht").Value)
                        If xItemDisc > xMaxAvgBillDisc Then
                            xIndex = xRow.Index
                            xMaxAvgBillDisc = xItemDisc
                        End If
                    End If
                    Application.DoEvents()
                Next

                ' Update Diff to Large Amt Item
                dgvDetail.Rows(xIndex).Cells("ColAvgDiscBaht").Value = xMaxAvgBillDisc + xDiff_Value
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the price for the item, the selected unit and the invoice's price list.
    ''' </summary>
    Private Sub ComboUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboUnit.SelectedIndexChanged
        Try
            ' Get PriceList Update PriceList After Selected Unit
            txtPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(txtItemCode.Text, CStr(ComboUnit.SelectedValue), Invoice.Use_PriceList_No), 2)

        Catch ex As Exception

        Finally
            ' Runs in Finally so the discount labels are recalculated from whatever price text
            ' stands, even when the lookup throws.
            If LoadedForm Then
                Dim Discount_Total As Double = 0.0
                Dim xAmount As Double = 0.0

                xAmount = CV.Integer(txtQtyCS.Text) * CV.Double(txtPrice.Text)
                Calculate_Discount_Detail(Discount_Total, xAmount)

                lblItemDisc.Text = CV.StringMoney(Discount_Total, 2)
                lblTotalDiscountD.Text = CV.StringMoney(Discount_Total + CV.Double(txtOtherDisc.Text), 2)
            End If
        End Try

    End Sub

    Private Sub txtBillDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillDiscount.TextChanged

    End Sub

    Private Sub txtDiscPerH_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscPerH.TextChanged

    End Sub

    Private Sub txtDiscBahtH_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscBahtH.TextChanged

    End Sub
#End Region

    Private Sub Discount_Header_KeyDown(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles txtDiscBahtH.KeyDown, txtDiscPerH.KeyDown, txtBillDiscount.KeyDown

    End Sub

    Private Sub chbIsFree_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbIsFree.CheckedChanged

    End Sub

    ''' <summary>
    ''' Clears every item discount input and disables the panel while the line is marked free.
    ''' Clearing the third-percent and baht fields also fires their TextChanged handlers, which
    ''' recompute with empty values.
    ''' </summary>
    Private Sub chbIsFree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbIsFree.Click

        Try
            txtDiscPer1.Text = ""
            txtDiscPer2.Text = ""
            txtDiscPer3.Text = ""
            txtDiscBaht.Text = ""
            txtOtherDisc.Text = ""
            lblTotalDiscountD.Text = ""

            pnlDiscountDetail.Enabled = Not chbIsFree.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtItemCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged

    End Sub

    Private Sub chbSelectVan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectVan.CheckedChanged

    End Sub

    Private Sub chbSelectVan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectVan.Click
        ' show warehouse and van
        If LoadedForm = True Then
            If chbSelectVan.Enabled = True Then
                Try
                    Show_Warehouse_and_Van()
                Catch ex As Exception

                End Try
            End If

        End If
    End Sub

    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Try
            ' Acts only on Enter (character code 13).
            If Asc(e.KeyChar) = 13 Then
                If txtItemCode.TextLength > 0 Then
                    Dim xResult As Boolean = True
                    ' A code other than the one being edited is treated as a new line, so its
                    ' sequence becomes the next row number. For example, with 4 rows it becomes 5.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        lblSeq.Text = Convert.ToString(dgvDetail.Rows.Count + 1)
                    End If
                    xResult = GetProductRecord(txtItemCode.Text)
                    ' A failed product lookup returns focus with the text selected so the user can
                    ' retype it.
                    If Not xResult Then
                        txtItemCode.Focus()
                        txtItemCode.SelectAll()
                    End If
                Else
                    lbItemDesc.Text = ""
                    txtItemCode.Focus()
                End If
                ' Any Enter press marks the invoice as modified, including one with an empty code.
                IsModified = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnApplyDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyDisc.Click
        If LoadedForm Then
            ' Mode "1" caps the bill discount at BillDiscount_Current and resets the box to that
            ' value. Mode "2" checks a positive entry against the promotion's allowed amount. Any
            ' other mode skips validation before recalculating totals.
            If Use_35Invoice_Promotion.Equals("1") Then
                If CV.Double(txtBillDiscount.Text) > BillDiscount_Current Then
                    Dim xMessage As String = "Invalid data."
                    MessageBox.Show(LanguageRM.Get_Language(xMessage), LanguageRM.Get_Language("Over Bill Discount"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtBillDiscount.Text = CStr(BillDiscount_Current)
                    txtBillDiscount.Focus()
                    Exit Sub
                End If
            ElseIf Use_35Invoice_Promotion.Equals("2") Then
                If CV.Double(txtBillDiscount.Text) > 0 Then
                    If Over_BillDiscount(CV.Double(txtBillDiscount.Text)) Then
                        Dim xMessage As String = "Invalid data."
                        MessageBox.Show(LanguageRM.Get_Language(xMessage), LanguageRM.Get_Language("Over Bill Discount"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        txtBillDiscount.Focus()
                        Exit Sub
                    End If
                End If
            End If
            SummaryTotal()
        End If
    End Sub

    Private Sub btnPromotion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPromotion.Click

    End Sub

    Private Sub Promotion_Refresh(ByVal xDocNo As String, ByVal xCustNo As String)
        ' Discount Promotion
        Try
            ' Fills the invoice header before the promotion lookup.
            Invoice.DocNo = xDocNo
            Invoice.WhsCode = rSales.WhsCode
            Invoice.VatType = VATTYPE
            Invoice.TaxRate = VATRATE

            InvoiceLogic.Get_Promotion_By_Attribute(PromotionObj, xCustNo)
            ' Promotion_Edit_Discount picks between updating only the bill discount and the full
            ' invoice update.
            If Promotion_Edit_Discount Then
                InvoiceLogic.Update_Invoice_BillDiscount(InvoiceObj, PromotionObj)
            Else
                InvoiceLogic.Update_Invoice(InvoiceObj, PromotionObj)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Disables the form and shows a progress dialog while totals are rebuilt. The subtotal covers
    ''' non-free rows only, and the header discounts are subtracted from it. Example: subtotal 1000,
    ''' bill 100 and manual 55 give 845 before VAT. With VatTotal 59.15, type "IV" leaves the net at
    ''' 845 and makes before-VAT 785.85, while "EV" keeps 845 and makes the net 904.15. Any other
    ''' VAT type leaves both at 845.
    ''' </summary>
    Private Sub SummaryTotal()
        btnApplyDisc.Enabled = False
        Me.Enabled = False
        frmProgressDialog.TopMost = True
        frmProgressDialog.Show()
        Dim SubTotal As Double = 0.0
        Dim BillDiscount As Double = 0.0
        Dim ManualDiscount As Double = 0.0
        Dim BeforeVatTotal As Double = 0.0
        Dim VatTotal As Double = 0.0
        Dim NetTotal As Double = 0.0
        Try
            With dgvDetail
                For Each xRow As DataGridViewRow In .Rows
                    If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                        SubTotal = SubTotal + CV.Double(xRow.Cells("ColNetAmount").Value)
                    End If
                    Application.DoEvents()
                Next
            End With

            BillDiscount = CV.Double(txtBillDiscount.Text)
            ' BillDiscount and ManualDiscount come back through ByRef. This call also rewrites
            ' each row's allocation columns and VAT.
            Calculate_Discount_Header(BillDiscount, ManualDiscount, CRound(SubTotal, 2))
            With dgvDetail
                For Each xRow As DataGridViewRow In .Rows
                    If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                        ' Sums the rounded Tag numbers rather than the formatted cell text.
                        VatTotal += CV.Double(xRow.Cells("ColVatAmount").Tag)
                    End If
                    Application.DoEvents()
                Next
            End With


            BeforeVatTotal = (CRound(SubTotal, 2) - CRound(BillDiscount, 2)) - CRound(ManualDiscount, 2)
            NetTotal = CRound(BeforeVatTotal, 2)
            VatTotal = CRound(VatTotal, 2)

            If VATTYPE.ToUpper = "IV" Then
                BeforeVatTotal = BeforeVatTotal - VatTotal
            ElseIf VATTYPE.ToUpper = "EV" Then
                NetTotal = NetTotal + VatTotal
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "SummaryTotal", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The labels are written in Finally, so partial values still show after an error. The
            ' sleeps block the UI thread while the progress dialog stays up, and the form is
            ' re-enabled only at the end.
            System.Threading.Thread.Sleep(2000)
            lblSubTotal.Text = SubTotal.ToString("#,##0.00")
            lblTotalBillDiscount.Text = (BillDiscount + ManualDiscount).ToString("#,##0.00")
            lblBeforeVatTotal.Text = BeforeVatTotal.ToString("#,##0.00")
            lblVatTotal.Text = VatTotal.ToString("#,##0.00")
            lblNetTotal.Text = NetTotal.ToString("#,##0.00")
            btnApplyDisc.Enabled = True
            System.Threading.Thread.Sleep(1000)

            frmProgressDialog.TopMost = False
            frmProgressDialog.Close()

            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Totals net amount and quantity over non-free rows and asks the promotion logic for the
    ''' allowed bill discount. The result is True only when the entered amount is strictly larger,
    ''' and errors report False after showing a message.
    ''' </summary>
    Private Function Over_BillDiscount(ByVal key_in_bill_discount As Double) As Boolean
        Dim xResult As Boolean = False
        Try
            Dim SubTotal As Double = 0.0
            Dim Qty As Integer = 0
            With dgvDetail
                For Each xRow As DataGridViewRow In .Rows
                    If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                        SubTotal += CV.Double(xRow.Cells("ColNetAmount").Value)
                        Qty += CV.Integer(xRow.Cells("ColQty").Value)
                    End If
                    Application.DoEvents()
                Next
            End With

            Dim Bill_Discount As Double = 0.0
            Bill_Discount = PromotionLogic.BillDiscount(PromotionObj, Qty, SubTotal)

            ' check over
            If key_in_bill_discount > Bill_Discount Then
                xResult = True
            End If
        Catch ex As Exception
            xResult = False
            MessageBox.Show("ERROR : " & ex.Message, "Over_BillDiscount", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return xResult
    End Function
    ''' <summary>
    ''' Compares quantity times price of free rows against the same product for sold rows, using
    ''' ColQtyCS and ColPrice rather than net amounts. Returns True only when the free value is
    ''' strictly larger, and False on errors.
    ''' </summary>
    Private Function FOC_Amount_OVER() As Boolean
        Dim xResult As Boolean = False
        Try
            Dim SubTotal_FOC As Double = 0
            Dim SubTotal_Sales As Double = 0

            With dgvDetail
                For Each xRow As DataGridViewRow In .Rows
                    If CV.Bit(xRow.Cells("ColIsFree").Value) = 0 Then
                        SubTotal_Sales += CV.Double(xRow.Cells("ColQtyCS").Value) * CV.Double(xRow.Cells("ColPrice").Value)
                    Else
                        SubTotal_FOC += CV.Double(xRow.Cells("ColQtyCS").Value) * CV.Double(xRow.Cells("ColPrice").Value)
                    End If
                    Application.DoEvents()
                Next
            End With

            If SubTotal_FOC > SubTotal_Sales Then
                xResult = True
            End If
        Catch ex As Exception
            xResult = False
        End Try
        Return xResult
    End Function

#Region "Sales Routing"

    ''' <summary>
    ''' A customer number is required before branch addresses can be looked up.
    ''' </summary>
    Private Sub btnLookupShipAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupShipAddress.Click
        If txtCustNo.Text.Trim.Length = 0 Then
            Dim xMessage As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(xMessage), LanguageRM.Get_Language(""), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCustNo.Focus()
            Exit Sub
        End If
        Try
            Dim xfrm As New frmLookupCustomerAddress
            xfrm.CustNo = txtCustNo.Text.Trim
            xfrm.CustName = lblCustName.Text.Trim
            ' Only a confirmed selection refreshes the shown address, using the chosen branch
            ' number.
            If xfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Update change Address
                Show_Address(txtCustNo.Text.Trim, xfrm.Selected_BranchNo)
                System.Threading.Thread.Sleep(500)
            End If
            xfrm.Dispose()
            xfrm.Close()
            xfrm = Nothing
        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
