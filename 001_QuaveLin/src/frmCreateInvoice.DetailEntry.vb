' Handles the line-item part of invoice entry: it checks the entry fields, writes or overwrites a
' row in dgvDetail, deletes rows, runs the customer and product lookups, approves a saved document
' and keeps the discount labels current while typing. Values flow from the entry controls through
' btnAddItem_Click into AddItem, which turns the selected unit into a base-unit quantity, amounts
' and VAT. The handlers share form state: LoadedForm, IsLoading, NewRecord, NewDocument,
' Current_Row_Edit, _Edit_ItemCode, lblSeq and the Promotion_Edit_* flags. The TextChanged
' handlers do nothing while LoadedForm is False, so the add path lowers it before clearing fields.
' When Use_35Invoice_Promotion is "1", adds and deletes can call Update_Transaction.
Imports BackOffice_Library.VB_FunctionLib

Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

#Region " Detail "

    ''' <summary>
    ''' Validates the entry fields, sorts out promotion effects for an edited line, then calls
    ''' AddItem and resets the entry area for the next line.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        If Not IsLoading Then
            ' The checks form one If/ElseIf chain, so the promotion branches further down run only
            ' after every field check has passed. The first failing check shows a message, moves
            ' focus and leaves.
            If txtItemCode.Text.Trim = "" OrElse lbItemDesc.Text.Trim = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Item Code"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtItemCode.Focus()
                Exit Sub
            ElseIf txtQtyCS.Text.Trim = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtQtyCS.Focus()
                Exit Sub
            ElseIf CV.Integer(txtQtyCS.Text.Trim) < 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Nagative Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtQtyCS.Focus()
                Exit Sub
            ElseIf ComboUnit.SelectedIndex = -1 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
                ComboUnit.Focus()
                Exit Sub
            ElseIf Equals(ProdObj.Exist_Product(txtItemCode.Text), False) Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Item Code"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtItemCode.Focus()
                Exit Sub
            ElseIf Use_35Invoice_Promotion.Equals("1") AndAlso Equals(NewDocument, False) AndAlso Equals(Current_Row_Edit, Nothing) Then
                Promotion_Edit_Quantity = True
            ElseIf Use_35Invoice_Promotion.Equals("1") AndAlso Equals(NewDocument, False) AndAlso Not Equals(Current_Row_Edit, Nothing) Then
                Dim _qty As Integer
                Dim _discount As Double = 0
                ' Converts the entered quantity to base units so it can be compared with ColQty.
                ' For example, 3 of a unit with factor 12 gives 36. The product is stored in an
                ' Integer.
                _qty = CV.Double(txtQtyCS.Text) * UnitBO_Obj.GetItemUnitFactor(ComboUnit.SelectedValue, txtItemCode.Text)
                ' A free line may be reduced but not raised. If the stored ColQty is 24, an entry
                ' worth 36 base units is refused.
                If CV.Boolean(Current_Row_Edit.Cells("ColIsFree").Value) = True Then
                    If _qty > CV.Double(Current_Row_Edit.Cells("ColQty").Value) Then
                        MessageBox.Show(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Over Quantity"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        txtQtyCS.Focus()
                        Exit Sub
                    End If
                Else
                    ' For a paid line, a changed quantity flags a quantity edit. With the quantity
                    ' unchanged, only the discount is checked.
                    If _qty <> CV.Double(Current_Row_Edit.Cells("ColQty").Value) Then
                        Promotion_Edit_Quantity = True
                    Else
                        ' The line's stored discount is ColItemDisc plus ColOtherDisc. A larger
                        ' new total is refused, and a smaller one flags a discount edit.
                        _discount = CV.Double(Current_Row_Edit.Cells("ColItemDisc").Value) + CV.Double(Current_Row_Edit.Cells("ColOtherDisc").Value)
                        If CV.Double(lblTotalDiscountD.Text) > _discount Then
                            MessageBox.Show(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Over Discount"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtQtyCS.Focus()
                            Exit Sub
                        ElseIf CV.Double(lblTotalDiscountD.Text) < _discount Then
                            Promotion_Edit_Discount = True
                        End If
                    End If
                End If


            End If

            If AddItem() Then
                ' LoadedForm is lowered so that clearing txtQtyCS and the discount boxes does not
                ' trigger the discount recalculation handlers. It is raised again at the end
                ' whether or not AddItem succeeded.
                LoadedForm = False
                ' Warehouse and salesman are locked once the grid holds a line.
                pnlWarehouse.Enabled = False
                pnlSales.Enabled = False

                'Clear Detail 
                txtItemCode.Text = ""
                lbItemDesc.Text = ""
                txtQtyCS.Text = ""
                ComboUnit.DataSource = Nothing
                txtPrice.Text = ""
                chbIsFree.Checked = False
                txtDiscPer1.Text = ""
                txtDiscPer2.Text = ""
                txtDiscPer3.Text = ""
                txtDiscBaht.Text = ""
                txtOtherDisc.Text = ""

                lblItemDisc.Text = ""
                lblTotalDiscountD.Text = ""

                ' The right side compares chbIsFree.Checked with False. The box was just
                ' unchecked, so without promotions the discount panel is enabled.
                If Use_35Invoice_Promotion.Equals("1") Then
                    pnlDiscountDetail.Enabled = False
                Else
                    pnlDiscountDetail.Enabled = chbIsFree.Checked = False
                End If

                'Clear Stock 
                lblStockOnVan.Text = ""

                IsModified = True
                Current_Row_Edit = Nothing
                _Edit_ItemCode = ""

                ' Points lblSeq at the next position after the last row, so the next AddItem
                ' appends.
                lblSeq.Text = Convert.ToString(dgvDetail.Rows.Count + 1)
                txtItemCode.Focus()
            End If

            ' Totals are recalculated even when AddItem refused the line.
            SummaryTotal()

            ' A new document always recalculates the promotion transaction. An existing one does
            ' so only when a quantity or discount edit was flagged. The flags are not reset in
            ' this handler.
            If Use_35Invoice_Promotion.Equals("1") Then
                If NewDocument Then
                    Update_Transaction()
                Else
                    If Promotion_Edit_Quantity OrElse Promotion_Edit_Discount Then
                        Update_Transaction()
                    End If
                End If
            End If
            LoadedForm = True
        End If
    End Sub
    ''' <summary>
    ''' Builds or overwrites the grid row at position lblSeq from the entry fields. Returns True
    ''' when the row was written, and False on a zero unit factor, an empty quantity, a duplicate or
    ''' an exception.
    ''' </summary>
    Private Function AddItem() As Boolean
        Dim _UnitFactor As Integer
        Dim _AmountAll As Double
        Dim _VatAmount As Double

        Dim _IsErr As Boolean = False
        Dim _Seq As Short
        Dim _Qty As Integer
        Dim _QtyAll As Integer

        Dim _UnitName As String
        Dim _Price As Double
        Dim _UnitCost As Double

        ' btnAddItem_Click has already made sure a unit is selected, so SelectedValue is set here.
        Dim _UnitCode As String = ComboUnit.SelectedValue.ToString
        _UnitName = ComboUnit.Text
        ' _UnitFactor stays zero when the unit lookup fails or the stored factor is zero (no unit
        ' record gives 1), and the line is refused.
        UnitBO_Obj.GetItemUnitInfo(Invoice.Use_PriceList_No, _UnitCode, txtItemCode.Text, _UnitName, _UnitFactor, _Price, _UnitCost)

        If _UnitFactor = 0 Then
            Beep()
            txtItemCode.Focus()
            Return False
        End If

        ' With price editing on, the typed price replaces the one returned for the unit and price
        ' list.
        If Use_35Invoice_can_edit_price.Equals("1") Then
            _Price = CV.Double(txtPrice.Text.Trim)
        End If

        ' Free lines keep their quantity but carry no gross amount.
        If chbIsFree.Checked = True Then
            _Qty = CV.Integer(txtQtyCS.Text)
            _QtyAll = _Qty * _UnitFactor
            _AmountAll = 0
        Else
            If txtQtyCS.Text = "" Then
                Beep()
                txtQtyCS.Focus()
                Return False
            Else
                _Qty = CV.Integer(txtQtyCS.Text)
                _QtyAll = _Qty * _UnitFactor
                ' Gross uses the quantity in the chosen unit, while _QtyAll is in base units. For
                ' example, 3 units at 120.00 with factor 12 give 360.00 gross and 36 base units.
                _AmountAll = _Price * _Qty
            End If
        End If

        ' lblSeq is one-based: 1 means the first row. It is turned into a zero-based index further
        ' down.
        _Seq = CShort(CV.Integer(lblSeq.Text))

        Dim _row As DataGridViewRow
        Try
            With dgvDetail
                For Each _row In dgvDetail.Rows
                    ' A duplicate is the same item code, unit code and free flag. The same item
                    ' may therefore appear once free and once paid, or once for each unit.
                    If txtItemCode.Text.Equals(_row.Cells("ColItemCode").Value.ToString) AndAlso _
                        _UnitCode.Equals(_row.Cells("ColUnitCode").Value.ToString) AndAlso _
                        chbIsFree.Checked = CV.Boolean(_row.Cells("ColIsFree").Value) Then

                        ' When entering a new line, any match is refused. When editing, only a
                        ' match on a different row (a different ColSeq) is refused, so the edited
                        ' row may match itself.
                        If NewRecord Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtQtyCS.Text = ""
                            txtQtyCS.Focus()
                            txtQtyCS.SelectAll()
                            Return False
                        ElseIf _Seq <> _row.Cells("ColSeq").Value Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtQtyCS.Text = ""
                            txtQtyCS.Focus()
                            txtQtyCS.SelectAll()
                            Return False
                        End If
                    End If
                    ' Lets pending window messages be processed between rows on long grids.
                    Application.DoEvents()
                Next

                ' Both branches work the same way. Net is gross minus the detail discount label,
                ' for example 360.00 − 36.00 = 324.00. VAT is then figured on that net from the
                ' document VAT type, the rate and the item's VAT status.
                Dim _AmountAfterDisc As Double
                If chbIsFree.Checked Then
                    _AmountAfterDisc = _AmountAll - CV.Double(lblTotalDiscountD.Text)
                    _VatAmount = Calculate_Vat(VATTYPE, VATRATE, ProdObj.Get_VatStatus(txtItemCode.Text), _AmountAfterDisc)
                Else
                    _AmountAfterDisc = _AmountAll - CV.Double(lblTotalDiscountD.Text)
                    _VatAmount = Calculate_Vat(VATTYPE, VATRATE, ProdObj.Get_VatStatus(txtItemCode.Text), _AmountAfterDisc)
                End If

                ' Decides between inserting and overwriting at index _Seq−1. On a new document, a
                ' different item code from the one being edited inserts a row and the same code
                ' overwrites it. On an existing document, a position past the last row appends.
                ' For example, with 4 rows, lblSeq 5 inserts at index 4, while lblSeq 2 overwrites
                ' index 1.
                If NewDocument Then
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        _Seq -= 1
                        .Rows.Insert(_Seq)
                        .Rows(_Seq).Cells("ColSeq").Value = lblSeq.Text
                    Else
                        _Seq -= 1
                        .Rows(_Seq).Cells("ColSeq").Value = lblSeq.Text
                    End If
                Else
                    If _Seq > dgvDetail.RowCount Then
                        _Seq -= 1
                        .Rows.Insert(_Seq)
                        .Rows(_Seq).Cells("ColSeq").Value = lblSeq.Text
                    Else
                        _Seq -= 1
                        .Rows(_Seq).Cells("ColSeq").Value = lblSeq.Text
                    End If
                End If

                .Rows(_Seq).Cells("ColItemCode").Value = txtItemCode.Text
                .Rows(_Seq).Cells("ColDesc").Value = lbItemDesc.Text
                ' ColQtyCS keeps the quantity as entered, while ColQty gets the base-unit
                ' quantity. ColQty is the column the promotion check in btnAddItem_Click compares
                ' against.
                .Rows(_Seq).Cells("ColQtyCS").Value = CV.Integer(txtQtyCS.Text)
                .Rows(_Seq).Cells("ColUnit").Value = _UnitName
                .Rows(_Seq).Cells("ColPrice").Value = CV.StringMoney(_Price, 2)
                .Rows(_Seq).Cells("ColAmount").Value = CV.StringMoney(_AmountAll, 2)

                .Rows(_Seq).Cells("ColItemDisc").Value = CV.StringMoney(CV.Double(lblItemDisc.Text), 2)
                .Rows(_Seq).Cells("ColItemDiscPer1").Value = CV.Double(txtDiscPer1.Text)
                .Rows(_Seq).Cells("ColItemDiscPer2").Value = CV.Double(txtDiscPer2.Text)
                .Rows(_Seq).Cells("ColItemDiscPer3").Value = CV.Double(txtDiscPer3.Text)
                .Rows(_Seq).Cells("ColItemDiscBaht").Value = CV.StringMoney(CV.Double(txtDiscBaht.Text), 2)
                .Rows(_Seq).Cells("ColOtherDisc").Value = CV.StringMoney(CV.Double(txtOtherDisc.Text), 2)

                .Rows(_Seq).Cells("ColNetAmount").Value = CV.StringMoney(_AmountAfterDisc, 2)
                .Rows(_Seq).Cells("ColVatAmount").Value = CV.StringMoney(_VatAmount, 4)

                .Rows(_Seq).Cells("ColIsFree").Value = chbIsFree.Checked
                .Rows(_Seq).Cells("ColQty").Value = _QtyAll
                .Rows(_Seq).Cells("ColUnitCode").Value = _UnitCode
                .Rows(_Seq).Cells("ColUnitFactor").Value = _UnitFactor

                ' The Tag holds the VAT as a number rounded to 4 places, next to the formatted
                ' string in Value.
                .Rows(_Seq).Cells("ColVatAmount").Tag = Math.Round(_VatAmount, 4)

                ' The average bill-discount columns are reset to zero each time a row is added or
                ' overwritten.
                .Rows(_Seq).Cells("ColAvgBillDisc").Value = 0
                .Rows(_Seq).Cells("ColAvgDiscPer").Value = 0
                .Rows(_Seq).Cells("ColAvgDiscBaht").Value = 0

                .Rows(_Seq).Cells("ColStockOnVan").Value = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, txtItemCode.Text, 1)

                ' An edited row keeps its promotion link columns. A newly entered line starts with
                ' them blank.
                If Equals(Current_Row_Edit, Nothing) Then
                    .Rows(_Seq).Cells("ColFreeBy").Value = ""
                    .Rows(_Seq).Cells("ColFlagFree").Value = ""
                    .Rows(_Seq).Cells("ColFreeByPromType").Value = ""
                Else
                    .Rows(_Seq).Cells("ColFreeBy").Value = Current_Row_Edit.Cells("ColFreeBy").Value
                    .Rows(_Seq).Cells("ColFlagFree").Value = Current_Row_Edit.Cells("ColFlagFree").Value
                    .Rows(_Seq).Cells("ColFreeByPromType").Value = Current_Row_Edit.Cells("ColFreeByPromType").Value
                End If

            End With
            ' _IsErr carries the success result, which is True here.
            _IsErr = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "AddItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _IsErr = False
        End Try

        Return _IsErr
    End Function

    ''' <summary>
    ''' Removes the current row after confirmation, renumbers the rows, resets the entry fields and
    ''' may recalculate promotions.
    ''' </summary>
    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        If Not IsLoading Then
            If dgvDetail.SelectedRows.Count = 0 Then Exit Sub
            If btnDeleteItem.Enabled = False Then Exit Sub

            ' The grid must keep at least one line, so the last row cannot be deleted.
            If dgvDetail.Rows.Count = 1 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Dim _row As DataGridViewRow = dgvDetail.CurrentRow
            If _row.Index >= 0 Then

                Dim _mcs As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to delete the data?"), LanguageRM.Get_Language_ExactData("Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                ' Any answer other than No goes ahead with the delete.
                If Equals(_mcs, Windows.Forms.DialogResult.No) = False Then
                    ' Only deleting a row with an empty ColFreeByPromType flags a quantity change.
                    ' Deleting a row with a promotion type set does not.
                    If Use_35Invoice_Promotion.Equals("1") AndAlso Equals(NewDocument, False) AndAlso Not Equals(_row, Nothing) Then
                        If CV.String(_row.Cells("ColFreeByPromType").Value).Equals("") Then
                            Promotion_Edit_Quantity = True
                        End If
                    End If


                    Dim _dgv As DataGridView = dgvDetail
                    Dim _RemovedIndex As Integer = _row.Index
                    _dgv.Rows.RemoveAt(_RemovedIndex)

                    ' Renumbers ColSeq from 1 so each row's sequence again equals its index + 1.
                    ' AddItem relies on this when it turns lblSeq into a row index.
                    Dim _Seq As Int16 = 1
                    For Each row As DataGridViewRow In _dgv.Rows
                        row.Cells("ColSeq").Value = _Seq
                        _Seq += 1
                        Application.DoEvents()
                    Next

                    ' If the removed row was the line being edited, entry goes back to new-line
                    ' mode. For example, lblSeq "3" and a removed index of 2 match.
                    If _RemovedIndex + 1 = CV.Integer(lblSeq.Text) Then
                        NewRecord = True
                        _Edit_ItemCode = ""
                    End If

                    txtItemCode.Text = ""
                    lbItemDesc.Text = ""
                    txtQtyCS.Text = ""
                    ComboUnit.DataSource = Nothing

                    txtPrice.Text = ""
                    chbIsFree.Checked = False
                    txtDiscPer1.Text = ""
                    txtDiscPer2.Text = ""
                    txtDiscPer3.Text = ""
                    txtDiscBaht.Text = ""
                    lblTotalDiscountD.Text = ""

                    ' With promotions on, the discount panel is only disabled for existing
                    ' documents. Otherwise it follows the free checkbox, which was just cleared,
                    ' so the panel is enabled.
                    If Use_35Invoice_Promotion.Equals("1") Then
                        If Equals(NewDocument, False) Then
                            pnlDiscountDetail.Enabled = False
                        End If
                    Else
                        pnlDiscountDetail.Enabled = chbIsFree.Checked = False
                    End If

                    ' The next add will append after the remaining rows.
                    lblSeq.Text = Convert.ToString(_dgv.Rows.Count + 1)
                    If _dgv.Rows.Count = 0 Then
                        pnlWarehouse.Enabled = True
                        pnlSales.Enabled = True

                        txtDiscPerH.Text = ""
                        txtDiscBahtH.Text = ""
                    End If
                    _dgv = Nothing

                    IsModified = True
                    SummaryTotal()
                    lblStockOnVan.Text = ""
                    _Edit_ItemCode = ""

                    ' Deleting only recalculates the promotion transaction for existing documents
                    ' that had a quantity change flagged.
                    If Use_35Invoice_Promotion.Equals("1") Then
                        If Equals(NewDocument, False) Then
                            If Promotion_Edit_Quantity Then
                                Update_Transaction()
                            End If
                        End If
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the customer lookup filtered to the current salesman. A non-empty choice loads the
    ''' customer details and marks the form modified.
    ''' </summary>
    Private Sub btnLookupCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupCustomer.Click
        If Not IsLoading Then
            If txtSalesNo.Text = "" OrElse txtSalesNo.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid salesman data."), LanguageRM.Get_Language_ExactData("Warehouse"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Try
                Dim FormLookup As frmLookupCustomer = New frmLookupCustomer
                FormLookup.View_By_Salesman = True
                FormLookup.SalesmanNo = txtSalesNo.Text

                If FormLookup.ShowDialog() = DialogResult.OK Then
                    txtCustNo.Text = FormLookup.CustNo
                    If txtCustNo.TextLength > 0 Then
                        Call Show_CustomerInfo(txtCustNo.Text)
                        IsModified = True
                        txtItemCode.Focus()
                    End If
                Else
                    txtCustNo.Focus()
                End If
                ' The lookup form is disposed on both the OK and the cancel path. An exception
                ' inside the Try skips this.
                FormLookup.Dispose()
                FormLookup.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnLookupCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the product lookup for the current van and salesman, starting from whatever is typed
    ''' in the item code box.
    ''' </summary>
    Private Sub btnLookupItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        If Not IsLoading Then
            ' Each code must have its resolved label filled in, which shows the warehouse,
            ' salesman and customer were found.
            If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Warehouse"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtWarehouse.Focus()
                Exit Sub
            ElseIf txtSalesNo.Text = "" OrElse lblSalesDesc.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtSalesNo.Focus()
                Exit Sub
            ElseIf txtCustNo.Text = "" OrElse lblCustName.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Customer"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                txtCustNo.Focus()
                Exit Sub
            End If

            Try
                Dim FormLookup As frmLookupProduct = New frmLookupProduct
                FormLookup.VanNo = txtWarehouse.Text
                FormLookup.SalesNo = txtSalesNo.Text
                FormLookup.Tag = "Product"
                FormLookup.LookupFor = txtItemCode.Text
                If FormLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    txtItemCode.Text = FormLookup.LookupSelected
                    If txtItemCode.TextLength > 0 Then
                        ' Choosing a different item from the one being edited moves lblSeq to the
                        ' append position, so AddItem adds a new row instead of overwriting.
                        If Not _Edit_ItemCode = txtItemCode.Text.Trim Then
                            lblSeq.Text = Convert.ToString(dgvDetail.Rows.Count + 1)
                        End If
                        ' Focus goes to the quantity only when the product loaded as active.
                        ' IsModified is set after any OK, even an empty choice.
                        If Equals(GetProductRecord(txtItemCode.Text), True) Then
                            txtQtyCS.Focus()
                        Else
                            txtItemCode.Focus()
                        End If
                    Else
                        txtItemCode.Focus()
                    End If

                    IsModified = True
                End If
                FormLookup.Dispose()
                FormLookup.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Approves a saved document, first checking that no other machine changed it since this form
    ''' read its last-modified value.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If LoadedForm = False Then Exit Sub
        If IsLoading = True Then Exit Sub

        ' A document that has not been saved has no number to approve.
        If lblDocNo.Text.Trim = "" OrElse lblDocNo.Text = "New Document" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Compares the stored modified stamp for document type "3" with the one shown. A mismatch
        ' stops the approval.
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "3", lblLastModified.Text.Trim) = True Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Can not update the data because they have been updated by the other machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            Dim _mcs As DialogResult = MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to approve the data?") & Constants.vbCrLf & CSQ(lblDocNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If Equals(_mcs, Windows.Forms.DialogResult.No) Then
                Exit Sub
            End If

            If TransacObj.Approved_Document(lblDocNo.Text, "3") Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Tha data have been successfully approved."), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
            ' Refreshes the shown stamp whether or not approval succeeded, so the next check
            ' compares against the current value.
            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "3")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the units and product data for the salesman into the entry fields. Returns True only
    ''' for a found item whose IsCancel is "0".
    ''' </summary>
    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim _Product As New Product.ProductType
        Dim _OnhandQty As Integer = 0

        Try
            ' Units are loaded before the price lookup so that ComboUnit.SelectedValue holds a
            ' unit when the price is read.
            UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, iItemCode)

            _Product = ProdObj.Get_Product_by_Salesman_Product(iItemCode, txtSalesNo.Text.Trim)
            If _Product.IsRecord Then
                txtItemCode.Text = _Product.ItemCode

                ' Only items with IsCancel "0" fill the fields. Others clear them and show the
                ' invalid-or-held warning.
                If CStr(_Product.IsCancel) = "0" Then
                    lbItemDesc.Text = _Product.ItemDesc

                    ' The price shown is for the selected unit under the invoice's price list.
                    txtPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(_Product.ItemCode, ComboUnit.SelectedValue, Invoice.Use_PriceList_No), 2)
                    lblStockOnVan.Text = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, _Product.ItemCode, _OnhandQty)

                    GetProductRecord = True
                Else
                    lbItemDesc.Text = ""
                    txtQtyCS.Text = ""
                    txtPrice.Text = ""
                    ComboUnit.Text = ""

                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item is invalid or it is hold."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    GetProductRecord = False
                End If
            Else
                ' An item not found clears the fields without a message.
                lbItemDesc.Text = ""
                txtQtyCS.Text = ""
                txtPrice.Text = ""
                ComboUnit.Text = ""
                GetProductRecord = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs on every path, including after an exception. Afterwards AddItem treats any matching
        ' row as a duplicate.
        NewRecord = True
    End Function
    ''' <summary>
    ''' Recalculates the line discount from the gross (quantity × typed price) whenever the quantity
    ''' changes. The item discount label gets the computed value, and the total adds txtOtherDisc.
    ''' For example, gross 360, a computed 36 and other 10 give 36.00 and 46.00.
    ''' </summary>
    Private Sub txtQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQtyCS.TextChanged
        If LoadedForm = False Then Exit Sub

        Dim _TotalDiscD As Double = 0
        Call Calculate_Discount_Detail(_TotalDiscD, (CV.Integer(txtQtyCS.Text) * CV.Double(txtPrice.Text)))
        lblItemDisc.Text = CV.StringMoney(_TotalDiscD, 2)
        lblTotalDiscountD.Text = CV.StringMoney(_TotalDiscD + CV.Double(txtOtherDisc.Text), 2)
    End Sub

    ''' <summary>
    ''' Runs the same recalculation as txtQty_TextChanged when the first discount percent changes.
    ''' </summary>
    Private Sub txtDiscPer1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscPer1.TextChanged
        If LoadedForm = False Then Exit Sub

        Dim _TotalDiscD As Double = 0
        Call Calculate_Discount_Detail(_TotalDiscD, (CV.Integer(txtQtyCS.Text) * CV.Double(txtPrice.Text)))
        lblItemDisc.Text = CV.StringMoney(_TotalDiscD, 2)
        lblTotalDiscountD.Text = CV.StringMoney(_TotalDiscD + CV.Double(txtOtherDisc.Text), 2)
    End Sub
    ''' <summary>
    ''' Runs the same recalculation when the second discount percent changes.
    ''' </summary>
    Private Sub txtDiscPer2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscPer2.TextChanged
        If LoadedForm = False Then Exit Sub

        Dim _TotalDiscD As Double = 0
        Call Calculate_Discount_Detail(_TotalDiscD, (CV.Integer(txtQtyCS.Text) * CV.Double(txtPrice.Text)))
        lblItemDisc.Text = CV.StringMoney(_TotalDiscD, 2)
        lblTotalDiscountD.Text = CV.StringMoney(_TotalDiscD + CV.Double(txtOtherDisc.Text), 2)
    End Sub

#End Region


End Class
