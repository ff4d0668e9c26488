' Computes the amounts on the goods-received-from-supplier form: the current entry line, every
' grid row, and the whole bill. Typing in the quantity, price, unit or discount boxes recomputes
' the entry line through CalItemAmt and then CalDiscPercent, which keeps its rounded discount
' parts in control Tag values. AddReceivedAllPendingToDetailGrid refills each grid row from the
' referenced purchase order's ordered and already-received quantities, and SummaryBill then adds
' up the row columns. SummaryBill writes the form-level sumVatAmt and the subtotal and non-VAT
' labels, so it must run before CalDiscPercent_Bill, which reads them to produce the bill
' discount, VAT and net amount. vatType, either "IV" or "EV", decides whether VAT is already
' inside the amounts or is added on top.
Partial Public Class frmGoodsReceivedSupplier
    Inherits System.Windows.Forms.Form

    ' 20/12/2004

    Private Sub SummaryBill()
        Dim i As Integer
        Dim intTotal As Double
        Dim OldPrice As Double
        Dim sumVatAmt_Bill As Double
        Dim sumPreVatAmt_Bill As Double
        ' sumVatAmt is a form-level field, so it is reset before the loop; CalDiscPercent_Bill
        ' reads it when Bill_Seperate_VAT_Status is "1".
        sumVatAmt = 0.0
        Try
            With dgvGoodsReceived
                ' Column 14 holds the row net after discounts, column 15 the row VAT and column 16
                ' the row total, as AddReceivedAllPendingToDetailGrid writes them.
                For i = 0 To .Rows.Count - 1
                    ' intTotal is a Double despite its prefix; it adds up the net-after-discount
                    ' column of every row.
                    intTotal += .Rows(i).Cells(14).Value
                    ' Vat in Bill
                    If .Rows(i).Cells(15).Value = 0 Then
                        ' Only rows with zero VAT add to the non-VAT figure. A row with VAT 0 and
                        ' total 500 adds 500, while a row with VAT 35 and total 535 adds nothing.
                        sumPreVatAmt_Bill += .Rows(i).Cells(16).Value
                    End If
                    sumVatAmt += .Rows(i).Cells(15).Value
                    sumVatAmt_Bill += .Rows(i).Cells(16).Value
                Next
            End With
            ' Each sum is rounded to two places before it is shown, so the labels read by
            ' CalDiscPercent_Bill already hold rounded values.
            intTotal = Math.Round(intTotal, 2)
            sumVatAmt = Math.Round(sumVatAmt, 2)
            sumVatAmt_Bill = Math.Round(sumVatAmt_Bill, 2)
            sumPreVatAmt_Bill = Math.Round(sumPreVatAmt_Bill, 2)
            lblNetNonVat.Text = sumPreVatAmt_Bill
            lbAmtSubTotal1.Text = CV.StringMoney(intTotal, 2)
            ' Must come after lbAmtSubTotal1 and lblNetNonVat are set, because the bill
            ' calculation parses both labels.
            Call CalDiscPercent_Bill()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SummaryBill", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Puts quantity times price for the entry line into lbAmount. A free item always shows zero,
    ''' whatever its price.
    ''' </summary>
    Private Sub CalItemAmt()
        Dim decAmt As Double, nQty As Integer = 0
        Try
            ' An empty quantity counts as 0. Non-numeric text makes CInt throw, and the handler
            ' below reports it.
            If txtQty.Text = "" Then
                nQty = 0
            Else
                nQty = CInt(txtQty.Text)
            End If

            If chbIsFree.Checked Then
                lbAmount.Text = "0.00"
            Else
                ' For example, quantity 3 at price 12.50 gives 37.50, and quantity 1000 at 2.5 is
                ' shown as "2,500.00" with a thousands separator.
                decAmt = (CV.Double(nQty) * CV.Double(txtPrice.Text))
                lbAmount.Text = LANRERO.CRound(decAmt, 2).ToString("#,##0.00")
            End If
        Catch ex As Exception
            MsgBox("เกิดการผิดพลาด  เนื่องจาก" & vbNewLine & _
                      ex.Message, MsgBoxStyle.Critical, "ผิดพลาด [CalItemAmt]")
        End Try
    End Sub
    ''' <summary>
    ''' If the chosen unit equals tmp_UnitCode, the saved tmp_OldPrice comes back; any other unit
    ''' loads that unit's cost for the item.
    ''' </summary>
    Private Sub ComboUnit_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboUnit.SelectionChangeCommitted
        Dim strType As String
        Try
            strType = ComboUnit.SelectedValue
            If tmp_UnitCode = strType Then
                txtPrice.Text = Format(tmp_OldPrice, "#,##0.00")
            Else
                txtPrice.Text = UnitBO_Obj.GetItemUnitCost(ComboUnit.SelectedValue, txtItemCode.Text)
            End If
            ' Changing txtPrice.Text already fires txtQty_TextChanged, but when the text is
            ' unchanged no event fires, so this call still refreshes the amount.
            Call CalItemAmt()
        Catch ex As Exception
            MsgBox("เกิดการผิดพลาด  เนื่องจาก" & vbNewLine & _
                   ex.Message, MsgBoxStyle.Critical, "ผิดพลาด")
        End Try

    End Sub

    ''' <summary>
    ''' This handler serves both the quantity box and the price box. CalItemAmt must run first,
    ''' because CalDiscPercent reads the lbAmount it writes.
    ''' </summary>
    Private Sub txtQty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.TextChanged, txtPrice.TextChanged
        Call CalItemAmt()
        Call CalDiscPercent()
    End Sub
    ''' <summary>
    ''' Any exception raised while the invoice date is checked is shown in a message box instead of
    ''' escaping the event.
    ''' </summary>
    Private Sub dtpRefInvDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpRefInvDate.ValueChanged
        Try
            CheckInvoiceDate()
        Catch ex As Exception
            MsgBox("เกิดการผิดพลาด เนื่องจาก" & vbNewLine & ex.Message, _
                    MsgBoxStyle.Critical, "ผิดพลาด")
        End Try
    End Sub

    Private Sub btnAddAllPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllPending.Click
        ' Without a reference document number no purchase-order quantities can be looked up, so
        ' nothing happens.
        If txtRefDocNo.Text.Trim = "" Then
            Exit Sub
        End If
        IsAddItem = True
        Call AddReceivedAllPendingToDetailGrid()
        ' Runs after the grid refill so that the bill totals use the newly written row columns.
        Call SummaryBill()
    End Sub

    Private Sub CheckInvoiceDate()
    End Sub

    ''' <summary>
    ''' Returns True once every grid row is recomputed, and False after a duplicate or over-quantity
    ''' warning or an exception.
    ''' </summary>
    Private Function AddReceivedAllPendingToDetailGrid() As Boolean
        Dim i, j As Integer
        Dim nEditRow As Short
        Dim strUnit, strType As String
        Dim dbRemainQty, dbFactor As Integer
        Dim decCost, decAmt, decVatAmt, decTotalAmt, decDisc As Double
        Dim nQuota As Double
        Dim freeItem As Boolean = False

        Dim nDifQty As Integer
        Dim nPO_Qty, nOldGR_Qty, nTotalQty, nToStockQty As Integer
        Dim nOldProportionNo As Double
        Dim nNewProportionNo As Double
        Dim nNewDiscLineL1 As Double
        Dim nNewDiscLineL2 As Double
        Dim nNewDiscLineL3 As Double
        Dim nTotalDiscInLine As Double
        Dim nDiscInLineBht As Double
        Dim nTotalDiscIncL_Vat As Double
        Dim nDiscInLineBhtX As Double
        Dim nProportionCost As Double
        Dim nPreVatAmt As Double
        Dim nTotalAmtInLine As Double
        Dim nDiscOnDiscL1 As Double
        Dim nDiscOnDiscL2 As Double
        Dim nDiscOnDiscL3 As Double
        Dim nNetAmtInLine As Double
        Dim strVatFlagType As String
        Try

            strType = ComboUnit.SelectedValue
            strUnit = ComboUnit.Text
            Call UnitBO_Obj.GetItemUnitInfo(strType, txtItemCode.Text, dbFactor, decCost, nQuota)

            '*********************************************
            ' Check Duplicate
            '*********************************************
            With dgvGoodsReceived
                ' A row is a duplicate when its column 1 item code matches the entry item code,
                ' compared trimmed and case-insensitively, and its column 8 unit type matches the
                ' selected unit.
                For i = 1 To .Rows.Count - 1
                    If UCase(Trim(txtItemCode.Text)) = UCase(Trim(CStr(.Rows(i).Cells(1).Value))) And .Rows(i).Cells(8).Value = strType Then
                        ' While editing, a match is only allowed when it is the row being edited,
                        ' nEditRow. When adding a new row, any match is rejected.
                        If Not NewRecord Then
                            '***
                            ' Checking in same row (Updating)
                            ' if there's duplicate item in another row
                            '***
                            If i <> nEditRow Then
                                Dim str As String = "The item code is duplicate."
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                ' Clears and selects the quantity box so the user can type a new
                                ' value straight away.
                                txtQty.Text = ""
                                txtQty.Focus()
                                txtQty.SelectAll()
                                AddReceivedAllPendingToDetailGrid = False
                                Exit Function
                            End If
                        Else
                            ' Checking in new row
                            Dim str As String = "The item code is duplicate."
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtQty.Text = ""
                            txtQty.Focus()
                            txtQty.SelectAll()
                            AddReceivedAllPendingToDetailGrid = False
                            Exit Function
                        End If
                    End If
                Next
            End With

            ' Compares the requested quantity with the ordered quantity converted into the
            ' selected unit by dbFactor.
            If nTotalQty > (nPO_Qty / dbFactor) Then

                Dim str As String = "The quantity is over."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                txtQty.Text = ""
                txtQty.Focus()
                txtQty.SelectAll()
                AddReceivedAllPendingToDetailGrid = False
                Exit Function
            End If

            With dgvGoodsReceived
                ' Each row uses its own unit type (column 8), factor (column 9) and unit name
                ' (column 10) in place of the values from the entry fields.
                For i = 0 To .Rows.Count - 1
                    strType = CStr(.Rows(i).Cells(8).Value)
                    dbFactor = CInt(.Rows(i).Cells(9).Value)
                    strUnit = CStr(.Rows(i).Cells(10).Value)

                    ' Get Value from transaction
                    nOldGR_Qty = PoObj.GetReceivedQty(txtRefDocNo.Text, CStr(.Rows(i).Cells(1).Value), strType, CBool(.Rows(i).Cells(3).Value))
                    ' Both quantities come back in base units for this document, item and unit,
                    ' together with the row's column 3 flag.
                    nPO_Qty = PoObj.GetPOQty(txtRefDocNo.Text, CStr(.Rows(i).Cells(1).Value), strType, CBool(.Rows(i).Cells(3).Value))

                    ' PO Qty
                    .Rows(i).Cells(4).Value = CStr(((nPO_Qty) / dbFactor)) & " " & strUnit
                    ' Add Quantity in HH
                    .Rows(i).Cells(17).Value = ((nPO_Qty) / dbFactor)

                    ' Remain Qty
                    nDifQty = nPO_Qty - nOldGR_Qty

                    ' The remaining and requested quantities are compared in base units. Exit
                    ' Function leaves the result at its default of False.
                    If nTotalQty * dbFactor > nDifQty Then
                        MsgBox("The value is over for receive !!!", MsgBoxStyle.Critical, "Warning !!!")
                        Exit Function
                    End If
                    ' For example, with 48 ordered, 12 already received and a factor of 12, the
                    ' remaining quantity of 36 base units is shown as "3" followed by the unit
                    ' name.
                    .Rows(i).Cells(6).Value = CStr(((nDifQty) / dbFactor)) & " " & strUnit
                    .Rows(i).Cells(18).Value = 0
                    ' Old Gr Qty
                    .Rows(i).Cells(5).Value = CStr(((nOldGR_Qty) / dbFactor)) & " " & strUnit
                    ' Add Quantity in HH
                    .Rows(i).Cells(19).Value = ((nOldGR_Qty) / dbFactor)

                    ' New Qty
                    nToStockQty = CInt(nDifQty / dbFactor)

                    ' The whole remaining quantity becomes the quantity to receive for this row.
                    .Rows(i).Cells(7).Value = nToStockQty

                    '*************************************
                    '**** Cal Discount L123 in line 
                    '*************************************
                    nTotalAmtInLine = nToStockQty * .Rows(i).Cells(11).Value

                    ' Rows with nothing left to receive keep their old amount columns; only their
                    ' quantity columns are refreshed.
                    If nToStockQty > 0 Then


                        ' Each discount level applies to what is left after the levels before it.
                        ' For 1000 at 10%, 5% and 2%, the levels give 100, 45 and 17.10, a total
                        ' of 162.10.
                        nDiscOnDiscL1 = nTotalAmtInLine * CV.Double(.Rows(i).Cells("colDiscLevel1").Value) / 100
                        nDiscOnDiscL2 = (nTotalAmtInLine - nDiscOnDiscL1) * CV.Double(.Rows(i).Cells("colDiscLevel2").Value) / 100
                        nDiscOnDiscL3 = (nTotalAmtInLine - nDiscOnDiscL1 - nDiscOnDiscL2) * CV.Double(.Rows(i).Cells("colDiscLevel3").Value) / 100


                        nTotalDiscInLine = nDiscOnDiscL1 + nDiscOnDiscL2 + nDiscOnDiscL3

                        nOldProportionNo = ((nPO_Qty) / dbFactor)
                        ' The baht discount is entered for the whole ordered quantity and is split
                        ' by the quantity now received. For example, 60 baht on 4 ordered with 3
                        ' received gives 45. The check on the ordered quantity prevents a division
                        ' by zero.
                        If nOldProportionNo > 0.0 Then
                            nDiscInLineBht = CV.Double((CV.Double(.Rows(i).Cells("colItemDiscBaht").Value) / nOldProportionNo) * nToStockQty)
                        End If

                        ' The two discount parts are rounded separately before they are added,
                        ' which matches the rounded values stored in the X columns.
                        nTotalDiscIncL_Vat = Math.Round(nTotalDiscInLine, 2) + Math.Round(nDiscInLineBht, 2)
                        .Rows(i).Cells("colItemDiscPerAmtX").Value = Math.Round(nTotalDiscInLine, 2)
                        .Rows(i).Cells("colItemDiscBahtX").Value = Math.Round(nDiscInLineBht, 2)
                        'ยอดส่วนลดรวม
                        .Rows(i).Cells(13).Value = nTotalDiscIncL_Vat

                        .Rows(i).Cells(12).Value = CV.StringMoney(nTotalAmtInLine, 2)

                        ' Net After Disc
                        nNetAmtInLine = nTotalAmtInLine - nTotalDiscIncL_Vat
                        ' Get Vat_Item_Status
                        strVatFlagType = Me.ProdObj.Get_VatStatus(CV.String(.Rows(i).Cells(1).Value))

                        ' VAT depends on the form's VAT type and rate and on the item's own VAT
                        ' status.
                        decVatAmt = mFunction.Calculate_Vat(Me.vatType, Me.vatrate, strVatFlagType, nNetAmtInLine)

                        ' With "IV" the net amount already includes VAT, so the total equals the
                        ' net. With "EV" the VAT is added on top.
                        If Me.vatType.ToUpper = "IV" Then
                            decTotalAmt = nNetAmtInLine
                        ElseIf Me.vatType.ToUpper = "EV" Then
                            decTotalAmt = nNetAmtInLine + decVatAmt
                        End If

                        ' Replaces the raw number written into column 13 earlier with the same
                        ' value as a money string.
                        .Rows(i).Cells(13).Value = CV.StringMoney(nTotalDiscIncL_Vat, 2)
                        .Rows(i).Cells(14).Value = CV.StringMoney(nNetAmtInLine, 2)

                        ' A VAT or total of zero or less is shown as "0.00".
                        If decVatAmt > 0 Then
                            .Rows(i).Cells(15).Value = CV.StringMoney(decVatAmt, 2)
                        Else
                            .Rows(i).Cells(15).Value = "0.00"
                        End If
                        If decTotalAmt > 0 Then
                            .Rows(i).Cells(16).Value = CV.StringMoney(decTotalAmt, 2)
                        Else
                            .Rows(i).Cells(16).Value = "0.00"
                        End If

                    End If

                Next
            End With
            AddReceivedAllPendingToDetailGrid = True
            Exit Function
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AddItemToDetailGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            AddReceivedAllPendingToDetailGrid = False
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Works out the entry line's discount: three stacked percentages on lbAmount plus a baht
    ''' discount, which is split by quantity when a purchase order is referenced.
    ''' </summary>
    Private Sub CalDiscPercent()
        Dim decDisc_Per1 As Double
        Dim decDisc_Per2 As Double
        Dim decDisc_Per3 As Double
        Dim DiscPer_Total As Double
        Dim DiscBaht_Total As Double
        Dim DiscBaht As Double
        Dim decAmt As Double
        Dim intPOQty As Double
        Dim intCostFactor As Integer
        Dim conRate As Double
        Dim strCostType As String

        Try
            ' With no item code there is nothing to discount, so the total and the Tag values are
            ' left unchanged.
            If Me.txtItemCode.TextLength = 0 Then
                Exit Sub
            End If
            ' For example, an amount of 2000 at 10%, 5% and 0% gives 200, 90 and 0, so
            ' DiscPer_Total is 290.
            decDisc_Per1 = CV.Double(Me.lbAmount.Text) * CV.Double(Me.txtPer1.Text) / 100
            decDisc_Per2 = (CV.Double(Me.lbAmount.Text) - decDisc_Per1) * CV.Double(Me.txtPer2.Text) / 100
            decDisc_Per3 = (CV.Double(Me.lbAmount.Text) - (decDisc_Per1 + decDisc_Per2)) * CV.Double(Me.txtPer3.Text) / 100

            DiscPer_Total = decDisc_Per1 + decDisc_Per2 + decDisc_Per3

            If txtRefDocNo.Text.Trim.Length > 0 Then
                ' conRate is the divisor that turns the ordered base quantity into the selected
                ' unit.
                Call UnitBO_Obj.GetItemUnitInfo(CStr(Me.ComboUnit.SelectedValue), Me.txtItemCode.Text, conRate, 0, 0)
                ' A zero amount passes True as the GetPOQty flag, and any other amount passes
                ' False.
                If CV.Double(lbAmount.Text) = 0 Then
                    intPOQty = PoObj.GetPOQty(txtRefDocNo.Text, txtItemCode.Text, Me.ComboUnit.SelectedValue.ToString, True) / conRate
                Else
                    intPOQty = PoObj.GetPOQty(txtRefDocNo.Text, txtItemCode.Text, Me.ComboUnit.SelectedValue.ToString, False) / conRate
                End If
                If intPOQty > 0 Then
                    ' For example, a 100 baht discount on 10 ordered units with a quantity of 4
                    ' gives 40.
                    DiscBaht = CV.Double((CV.Double(Me.txtDiscBaht.Text) / intPOQty) * CV.Double(Me.txtQty.Text))
                End If
            Else
                DiscBaht = CV.Double(Me.txtDiscBaht.Text)
            End If

            DiscBaht_Total = Math.Round(DiscBaht, 2) + Math.Round(DiscPer_Total, 2)

            Me.txtTotalAmtDisc.Text = CV.StringMoney(DiscBaht_Total, 2)
            ' The rounded baht part and percentage part are kept in Tag values, separate from the
            ' displayed total.
            Me.txtDiscBaht.Tag = Math.Round(DiscBaht, 2)
            Me.txtPer1.Tag = Math.Round(DiscPer_Total, 2)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "CalDiscPercent", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Applies the bill-level discount and VAT to the subtotal that SummaryBill placed in
    ''' lbAmtSubTotal1, then fills the before-VAT, VAT and net labels.
    ''' </summary>
    Private Sub CalDiscPercent_Bill()
        Dim decDisc_Baht_Bill As Double
        Dim decDisc_Pers_Bill As Double
        Dim decDisc_Bill_Total As Double
        Dim decSubTotal As Double
        Dim decNetAmt As Double
        ' new edition 22/06/03*************************
        Dim lbAmountBeforeVat As Double
        Dim lbVatAmount As Double
        '***********************************************
        Dim lbNonVat_OldValue As Double
        Dim lbNonVatIVValue As Double
        Dim lbNonVatEVValue As Double
        Dim vatCal_decVatAmt As Double

        Try

            ' When the subtotal is zero, the labels keep their previous values.
            If CV.Double(Me.lbAmtSubTotal1.Text) = 0 Then
                Exit Sub
            End If
            '20/12/04
            decDisc_Baht_Bill = Math.Round(CV.Double(Me.txtBillDiscBaht.Text), 2)
            ' For example, a 10,000 subtotal with 5% and 100 baht gives 500 + 100 = 600, so
            ' decSubTotal is 9,400.
            decDisc_Pers_Bill = Math.Round(CV.Double(Me.lbAmtSubTotal1.Text) * CV.Double(Me.txtBillDiscPer.Text) / 100, 2)
            decDisc_Bill_Total = decDisc_Baht_Bill + decDisc_Pers_Bill
            Me.txtBillDiscPer.Tag = decDisc_Pers_Bill

            decSubTotal = Math.Round(CV.Double(Me.lbAmtSubTotal1.Text) - decDisc_Bill_Total, 2)
            lblBillDiscount.Text = Math.Round(decDisc_Bill_Total, 2)
            Me.lbAmtSubTotal.Text = decSubTotal

            ' Reads the zero-VAT row total that SummaryBill put into lblNetNonVat.
            lbNonVat_OldValue = CV.Double(Me.lblNetNonVat.Text)
            ' decNetAmt--ไม่เอามาบวก (Modify 4/10/2006)
            lbNonVatIVValue = Math.Abs(decSubTotal - lbNonVat_OldValue)
            ' ยอดภาษี
            ' 20/12/04
            '**************************************************
            If Bill_Seperate_VAT_Status = "1" Then
                ' In this mode the bill VAT is the sum of the row VAT values.
                lbVatAmount = Math.Round(sumVatAmt, 2)
            Else
                ' Otherwise VAT is worked out again on the discounted subtotal minus the non-VAT
                ' part, treated as fully VAT-able with flag "1". For example, 9,400 minus 1,000
                ' gives a base of 8,400. Math.Abs keeps the base from going negative.
                lbVatAmount = mFunction.Calculate_Vat(Me.vatType, Me.vatrate, "1", Math.Abs(decSubTotal - lbNonVat_OldValue))
                lbVatAmount = Math.Round(lbVatAmount, 2)
            End If
            '*******************************************************
            lbAmountBeforeVat = decSubTotal - lbVatAmount
            ' With "IV" the subtotal already contains VAT, so it is also the net and the VAT is
            ' taken out for the before-VAT figure. With "EV" the subtotal is the before-VAT figure
            ' and the VAT is added to give the net.
            If Me.vatType.ToUpper = "IV" Then  ' (ถ้าแยกภาษี  แสดงราคาไม่รวม VAT)
                lbNonVatIVValue = decSubTotal
                lbAmountBeforeVat = decSubTotal - lbVatAmount
            ElseIf Me.vatType.ToUpper = "EV" Then  'กรณี ถ้าไม่แยกภาษี  แสดงราคารวม VAT
                lbNonVatIVValue = decSubTotal + lbVatAmount
                lbAmountBeforeVat = decSubTotal
            End If

            Me.lbAmtSubTotal.Text = CV.StringMoney(decSubTotal, 2)
            Me.lbBeforeVat.Text = CV.StringMoney(lbAmountBeforeVat, 2)
            Me.lbVatAmt.Text = CV.StringMoney(lbVatAmount, 2)
            Me.lbNetAmt.Text = CV.StringMoney(lbNonVatIVValue, 2)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "CalDiscPercent_Bill")
        End Try
    End Sub

    Private Sub dgvGoodsReceived_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvGoodsReceived.DoubleClick
        ' A double-click acts as the edit button, but only while that button is enabled.
        If Me.btnEditItem.Enabled Then Me.btnEditItem.PerformClick()
    End Sub

    Private Sub btnPO_View_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPO_View.Click
        ' The purchase-order viewer needs a reference number. It opens as a modal dialog and is
        ' disposed once it closes.
        If txtRefDocNo.Text.Length = 0 Then
            Dim str As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "Document", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            Dim frm As New frmPO_View(txtRefDocNo.Text)
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Button_OB_View", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDiscBaht_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscBaht.TextChanged
        ' A change to the baht discount recalculates the entry line's discount total and Tag
        ' values.
        If txtDiscBaht.Text <> "" OrElse txtDiscBaht.Text <> "0.0" Then
            Call CalDiscPercent()
        End If
    End Sub

    Private Sub txtPer3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPer3.TextChanged
        ' Percentage level 3 triggers the same recalculation as the other discount boxes.
        If txtPer3.Text <> "" OrElse txtPer3.Text <> "0.0" Then
            Call CalDiscPercent()
        End If
    End Sub

    Private Sub txtPer2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPer2.TextChanged
        ' Percentage level 2 triggers the same recalculation as the other discount boxes.
        If txtPer2.Text <> "" OrElse txtPer2.Text <> "0.0" Then
            Call CalDiscPercent()
        End If
    End Sub

    Private Sub txtPer1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPer1.TextChanged
        ' Percentage level 1 triggers the same recalculation as the other discount boxes.
        If txtPer1.Text <> "" OrElse txtPer1.Text <> "0.0" Then
            Call CalDiscPercent()
        End If
    End Sub

    Private Sub txtBillDiscPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillDiscPer.TextChanged, txtBillDiscBaht.TextChanged
        ' The percentage and baht bill-discount boxes share this handler, so a change to either
        ' one recomputes the bill totals.
        Call CalDiscPercent_Bill()
    End Sub

    Private Sub cmbPurchaseVatType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPurchaseVatType.SelectedIndexChanged
        ' Index 0 selects "IV" and index 1 selects "EV"; any other index leaves vatType as it was.
        ' Totals are not recomputed here; the next calculation uses the new value.
        Select Case cmbPurchaseVatType.SelectedIndex
            Case 0
                vatType = "IV"
            Case 1
                vatType = "EV"
        End Select
    End Sub

    Private Sub chbIsFree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbIsFree.CheckedChanged

    End Sub

    Private Sub chbIsFree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbIsFree.Click
        Try
            ' This reads as txtPrice.Enabled = (chbIsFree.Checked = False), so the price can only
            ' be edited while the item is not free.
            txtPrice.Enabled = chbIsFree.Checked = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        ' Nothing happens while the form is loading, or when the document has not been saved yet
        ' and has no number.
        If Me.IsLoading Then Exit Sub
        If Me.lblDocNo.Text.Trim = "" OrElse Me.lblDocNo.Text = "New Document" Then
            Dim str As String = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(str), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Try
            Dim str As String = "Do you want to approve the data?"
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(str) & vbNewLine & mFunction.CSQ(Me.lblDocNo.Text), _
            "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
            ' Approval sends the document number with status "A". On success the stock-update
            ' controls are enabled and the approve button is hidden so it cannot be pressed again.
            If Me.TransacObj.Approved_Document(Me.lblDocNo.Text, "A") Then
                ' มีการ update ใบ Transaction เรียบร้อย
                str = "Tha data have been successfully approved."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(str), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                Me.gbStockStatus.Enabled = True
                Me.btnUpdateStk.Enabled = True
                Me.btnApproved.Enabled = False
                Me.btnApproved.Visible = False
            End If
            ' The last-modified label is refreshed even when the approval call returns False.
            Me.lblLastModified.Text = Me.TransacObj.GetTransac_Modified(Me.lblDocNo.Text, "A")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
