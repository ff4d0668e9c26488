' Runs the credit-note form's interactive side: lookups for warehouse, salesman, customer, item
' and invoice fill the header and the item entry fields, and btnAddItem turns those fields into
' lines of DetailGrid. Sum_Amount recomputes the line shares and bill totals after every change to
' the lines or the header discount. An existing note is opened through LookUp_Document, which
' calls Display_Document; that method fills the form from the stored header and detail rows and
' locks controls according to the reference number and the document status. The handlers share the
' flags IsLoading, LoadedForm, NewDocument, IsModified and Returned_Bill, as well as rProduct and
' lblSeq.Tag. Lines occupy DetailGrid rows 1 to Rows.Count - 2, so row 0 and the last row are
' never treated as lines.
Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmCreateFromCN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the warehouse from the van lookup, limited to warehouses, and shows the warehouse name
    ''' when a code comes back.
    ''' </summary>
    Private Sub btnLookupWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupWarehouse.Click
        ' The IsLoading guard stops this handler from running while LookUp_Document is filling the
        ' form.
        If IsLoading = True Then Exit Sub

        Try
            Dim f As New frmLookupVan
            f.Select_Warehouse = True 'Load only warehouse
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtWarehouse.Text = f.VanNo
                ' An OK with an empty code changes nothing else.
                If txtWarehouse.TextLength > 0 Then
                    lblWarehouse.Text = VanObj.Get_WarehouseName(txtWarehouse.Text)
                    ' The salesman and customer are cleared because btnLookupSales lists salesmen
                    ' by this warehouse and btnLookupCustomer lists customers by salesman, so
                    ' earlier picks may no longer fit the new warehouse.
                    txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    txtCustNo.Text = ""
                    lblCustName.Text = ""
                    IsModified = True
                End If
            Else
                ' On cancel the code is selected again so the user can type over it.
                txtWarehouse.Focus()
                txtWarehouse.SelectAll()
            End If
            f.Dispose()
            f.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the salesman. When chbSelectVan is checked the lookup runs by branch; otherwise it
    ''' runs by the chosen warehouse.
    ''' </summary>
    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        If IsLoading = True Then Exit Sub

        Dim ErrMsg As String
        ' A valid warehouse is required only when picking by warehouse, because its code is passed
        ' to the lookup below.
        If chbSelectVan.Checked = False Then
            'Select by warehouse
            If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
                ErrMsg = "Invalid warehouse data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(ErrMsg), LanguageRM.Get_Language_ExactData("Warehouse"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        Try
            Dim f As New frmLookupSales
            If chbSelectVan.Checked = True Then
                'Load only branch
                f.Select_Branch = True
            Else
                'Load only van
                f.Select_Branch = False
                ' The lookup is told the warehouse code and is also set to list all warehouses.
                f.WarehouseCode = txtWarehouse.Text
                f.Select_All_Warehouse = True
            End If
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtSalesNo.Text = f.SalesNo
                If txtSalesNo.TextLength > 0 Then
                    ' The salesman's details are loaded first so that Show_Warehouse_and_Van can
                    ' then show either the warehouse or the van that matches the new salesman.
                    Show_SalesInfo(txtSalesNo.Text, True, "")

                    Show_Warehouse_and_Van()

                    ' The customer is cleared because customers are listed per salesman, so an
                    ' earlier customer may not belong to the new salesman.
                    txtCustNo.Text = ""
                    lblCustName.Text = ""
                    IsModified = True
                End If
            Else
                txtSalesNo.Focus()
            End If
            f.Dispose()
            f.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*** Lookup the document ***
    Friend Sub LookUp_Document()
        ' Re-entry is refused while a load is running. Setting IsLoading makes the guarded
        ' handlers, such as Change_CreditNote_Mode and the lookup buttons, do nothing until the
        ' Finally block clears it.
        If IsLoading = True Then Exit Sub
        IsLoading = True
        Try
            Dim tmpDocNo As String = ""
            ' The document lookup is limited to transaction type "4" and is tagged for credit
            ' notes; the same type "4" is passed to Display_Document below.
            Dim f As New frmLookupDocument(True)
            f.TransacType = "4"
            f.Tag = "CreditNote"
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                tmpDocNo = f.DocumentNo
            End If
            f.Dispose()
            f.Close()
            f = Nothing
            ' If the lookup is cancelled or returns a blank number, the form is left as it was.
            If tmpDocNo.Trim <> "" Then
                ' The form is first reset with Create_NewDoc, then marked as not new, so
                ' Change_CreditNote_Mode ignores the radio-button changes that Display_Document
                ' causes. The entry panels are locked before the data arrives.
                Create_NewDoc()
                NewDocument = False
                pnlRef.Enabled = False
                pnlWarehouse.Enabled = False
                pnlSales.Enabled = False

                Display_Document(tmpDocNo, "4")

                ' IsModified is reset last, because filling the controls during the display runs
                ' handlers that set it to True.
                IsModified = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' IsLoading is cleared in Finally, so a failed load still leaves the form usable.
            IsLoading = False
        End Try

    End Sub

    '*** Display the transaction details ***
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)
        ' The wait cursor is restored in Finally on every path, including the early Exit Sub when
        ' no header row exists.
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim DS As New DataSet
            Dim DS2 As New DataSet
            Dim dr, dr2 As DataRow
            Dim linecount As Short
            Dim BalQty, RefQty, RetQty As Integer
            Dim ErrMsg As String

            DS = TransacObj.GetTransacHeaderByDocNo(DocumentNo, TransactionType)
            ' Only the first header row is read. With no row, a message is shown and the detail
            ' grid is left untouched.
            If DS.Tables("TransacHeader").Rows.Count > 0 Then

                dr = DS.Tables("TransacHeader").Rows(0)

                ' An Export value of 1 shows "Yes"; any other value shows "No".
                If dr.Item("Export") = 1 Then
                    lblExportStatus.Text = "Yes"
                Else
                    lblExportStatus.Text = "No"
                End If

                txtRefDocNo.Text = dr.Item("RefNo")

                ' The reference date is set only when present. A date that cannot be converted
                ' leaves the picker unchanged instead of stopping the load.
                If Not IsDBNull(dr.Item("RefDate")) AndAlso CV.String(dr.Item("RefDate")) <> "" Then
                    Try
                        Me.dtRefDocDate.Value = RevertDateFormat(dr.Item("RefDate"))
                    Catch ex As Exception

                    End Try
                End If

                ' Without a reference number the note was entered item by item: the pre-CN view
                ' button is hidden and the header panels are locked, but the item entry stays as
                ' set by the document status below.
                If Me.txtRefDocNo.Text.Equals("") = True Then
                    Me.rdoReturnAll.Checked = False
                    Me.rdoReturnItem.Checked = True

                    Me.Button_OB_View.Visible = False
                    Me.Button_OB_View.Enabled = False

                    Me.pnlCN.Enabled = False
                    Me.pnlRef.Enabled = False
                    Me.pnlWarehouse.Enabled = False
                    Me.pnlSales.Enabled = False
                Else : Me.rdoReturnAll.Checked = True
                    Me.rdoReturnItem.Checked = False

                    ' When the reference exists as a type "3" document, txtRefDocNo.Tag becomes
                    ' True and the view button is hidden. Otherwise Tag is False and the button is
                    ' left as it was.
                    If TransacObj.Exist_Document(txtRefDocNo.Text.Trim(), "3") = True Then
                        Me.txtRefDocNo.Tag = True
                        Me.Button_OB_View.Visible = False
                        Me.Button_OB_View.Enabled = False
                    Else
                        Me.txtRefDocNo.Tag = False
                    End If

                    Me.pnlCN.Enabled = False
                    Me.pnlRef.Enabled = False
                    Me.pnlWarehouse.Enabled = False
                    Me.pnlSales.Enabled = False
                    Me.gbProduct.Enabled = False
                    Me.btnEditItem.Enabled = False
                    Me.btnDeleteItem.Enabled = False
                    Me.pnlManualDiscountH.Enabled = False

                End If

                '--- Force disable state
                If dr.Item("DocStatus") <> "N" Then
                    ' Any status other than N locks every entry area, whichever reference branch
                    ' ran above.
                    pnlCN.Enabled = False
                    pnlRef.Enabled = False
                    pnlWarehouse.Enabled = False
                    pnlSales.Enabled = False
                    gbProduct.Enabled = False
                    btnEditItem.Enabled = False
                    btnDeleteItem.Enabled = False
                    pnlManualDiscountH.Enabled = False
                End If

                ' An approved note, or one with status P or C, also has its manual discount
                ' locked. This covers approved drafts that the status check above leaves open.
                If CV.Bit(dr.Item("Approved")) = 1 _
                    OrElse CV.String(dr.Item("DocStatus")) = "P" _
                    OrElse CV.String(dr.Item("DocStatus")) = "C" _
                    Then
                    pnlManualDiscountH.Enabled = False
                End If

                ' This modified stamp is kept in the label so that btnApproved can later check
                ' that no other machine changed the document after it was opened.
                lblLastModified.Text = TransacObj.GetTransac_Modified(DocumentNo, TransactionType)

                lblDocNo.Text = dr.Item("DocNo")
                Try
                    Me.dtDocDate.Value = RevertDateFormat(dr.Item("DocDate"))
                Catch ex As Exception

                End Try
                ' The customer and the status description come straight from the header fields.
                Show_CustomerInfo(dr.Item("CustNo"))
                lblDocStatus.Text = ShowDocStatusDesc(dr.Item("DocStatus"))

                '--- Show Sales
                txtSalesNo.Text = CV.String(dr.Item("SalesNo"))
                ' The salesman is shown before the warehouse, because Show_Warehouse_and_Van runs
                ' after both codes are set.
                Show_SalesInfo(txtSalesNo.Text, True, "")

                '--- Display Warehouse ---
                txtWarehouse.Text = CV.String(dr.Item("VanNo"))
                txtNote.Text = CV.String(dr.Item("Note"))

                ' When the checkbox is visible, a VanNo that IsWarehouse reports as nonzero leaves
                ' it unchecked (warehouse); any other code checks it (van). A hidden checkbox is
                ' always unchecked.
                If chbSelectVan.Visible = True Then
                    If VanObj.IsWarehouse(txtWarehouse.Text) <> 0 Then
                        chbSelectVan.Checked = False
                    Else : chbSelectVan.Checked = True
                    End If
                Else : chbSelectVan.Checked = False
                End If

                Show_Warehouse_and_Van()

                '--- Show the order summary
                lblSubTotal.Text = CV.Double(dr.Item("TotalBeforeDisc")).ToString("#,##0.00")
                txtDiscPerH.Text = CV.Double(dr.Item("DiscPer")).ToString("#,##0.00")
                txtDiscBahtH.Text = CV.Double(dr.Item("DiscBaht")).ToString("#,##0.00")
                ' The manual discount and the total bill discount both show DiscPerAmt plus
                ' DiscBaht, for example 40.00 + 20.00 = 60.00.
                lblManualDiscount.Text = (CV.Double(dr.Item("DiscPerAmt")) + CV.Double(dr.Item("DiscBaht"))).ToString("#,##0.00")
                lblTotalBillDiscount.Text = (CV.Double(dr.Item("DiscPerAmt")) + CV.Double(dr.Item("DiscBaht"))).ToString("#,##0.00")
                lblBeforeVatTotal.Text = CV.Double(dr.Item("TotalAfterDisc")).ToString("#,##0.00")
                lblVatTotal.Text = CV.Double(dr.Item("VatTotal")).ToString("#,##0.00")
                lblNetTotal.Text = CV.Double(dr.Item("NetTotal")).ToString("#,##0.00")

                ' The stored branch and company of the note are kept in form fields for later use.
                BranchCode_OB = CV.String(dr.Item("BranchCode"))
                CompanyID_OB = CV.String(dr.Item("CompanyID"))
                ' A VAT type of NV marks a temporary bill, which Sum_Amount treats as having no
                ' VAT. The checkbox is disabled for every opened document, so the VAT type cannot
                ' change after saving.
                If CV.String(dr.Item("VatType")) = "NV" Then
                    chbTemporaryBill.Checked = True
                Else : chbTemporaryBill.Checked = False
                End If
                chbTemporaryBill.Enabled = False
            Else
                ' The message text goes through LanguageRM before it is shown.
                ErrMsg = "Cannot open the document."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(ErrMsg), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The grid is cleared before the detail rows are added, so opening a second document
            ' does not append to the first.
            ClearDetailGrid()
            DS2 = TransacObj.GetTransacDetailByDocNo_CreateFrom_CN(DocumentNo, TransactionType)
            For Each dr2 In DS2.Tables("TransacDetail").Rows
                With Me.DetailGrid
                    ' Each detail row is inserted at Rows.Count - 1, just above the last row,
                    ' which keeps that row at the end.
                    linecount = CShort(.Rows.Count - 1)
                    .Rows.Insert(linecount)
                    RefQty = CV.Integer(dr2.Item("RefQty"))
                    RetQty = CV.Integer(dr2.Item("ReturnedQty"))
                    BalQty = RefQty - RetQty
                    ' Qty is stored in stock units, and the return quantity is shown in the line's
                    ' own unit: 24 stock units with UnitFactor 12 show as 2.
                    Dim sQty As Integer = CInt(CV.Double(dr2.Item("Qty")))
                    .Item(linecount, "ColSeq") = dr2.Item("Seq")
                    .Item(linecount, "ColItemCode") = dr2.Item("ItemCode")
                    .Item(linecount, "ColDescription") = dr2.Item("ItemDesc")
                    .Item(linecount, "ColIsFree") = CV.Boolean(dr2.Item("IsFree"))
                    .Item(linecount, "ColReturnQty") = sQty / dr2.Item("UnitFactor")
                    .Item(linecount, "ColStockQty") = sQty
                    .Item(linecount, "ColUnitName") = CV.String(dr2.Item("UnitName"))
                    .Item(linecount, "ColUnitCode") = dr2.Item("UnitCode")
                    .Item(linecount, "ColUnitFactor") = dr2.Item("UnitFactor")
                    .Item(linecount, "ColRTypeCode") = CV.String(dr2.Item("RTypeCode"))
                    ' The return type column shows the code, a dash and the description read from
                    ' TransacObj, while ColRTypeCode keeps the bare code.
                    .Item(linecount, "ColReturnType") = CV.String(dr2.Item("RTypeCode")) & "-" & TransacObj.Get_ReturnType_Description(CV.String(dr2.Item("RTypeCode")))
                    .Item(linecount, "ColInvoiceNo") = CV.String(dr2.Item("InvNumber"))
                    .Item(linecount, "ColInvDate") = CV.String(dr2.Item("InvDate"))
                    .Item(linecount, "ColCost") = CV.Double(dr2.Item("Cost"))
                    .Item(linecount, "ColPrice") = CV.Double(dr2.Item("Price"))
                    .Item(linecount, "ColAmount") = CV.Double(dr2.Item("Amount"))
                    .Item(linecount, "ColItemDisc") = CV.Double(dr2.Item("ItemDisc"))
                    .Item(linecount, "ColNetAmount") = CV.Double(dr2.Item("NetAmount"))
                    .Item(linecount, "ColAvgDiscPer") = CV.Double(dr2.Item("AvgDiscPer"))
                    .Item(linecount, "ColAvgDiscBaht") = CV.Double(dr2.Item("AvgDiscBaht"))
                    .Item(linecount, "ColVatAmount") = CV.Double(dr2.Item("VatAmount"))
                    .Item(linecount, "ColOB_Seq") = CV.String(dr2.Item("SuggestQty"))
                    ' Pending window messages are processed after each row, so the form repaints
                    ' during a long load.
                    Application.DoEvents()
                End With
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#Region "Control Event"
    ''' <summary>
    ''' Shows the pending return (pre-CN) document that this credit note refers to.
    ''' </summary>
    Private Sub Button_OB_View_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OB_View.Click
        ' A blank reference number does nothing; otherwise the referenced document is shown
        ' modally and the dialog is disposed afterwards.
        If Me.txtRefDocNo.Text.Trim = "" Then Exit Sub
        Dim frm As New frmCN_View(Me.txtRefDocNo.Text.Trim)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Switching the radio pair raises CheckedChanged on both buttons, so Change_CreditNote_Mode
    ''' runs twice; the second run finds the grid already empty.
    ''' </summary>
    Private Sub rdoReturnAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoReturnAll.CheckedChanged
        Change_CreditNote_Mode()
    End Sub

    Private Sub rdoReturnItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoReturnItem.CheckedChanged
        Change_CreditNote_Mode()
    End Sub

    ''' <summary>
    ''' Switching the kind of credit note on a new document drops the lines of the other kind.
    ''' </summary>
    Private Sub Change_CreditNote_Mode()
        ' Only a new document on a loaded form, outside a load, may switch mode. Opened documents
        ' keep the mode that Display_Document set.
        If LoadedForm = False OrElse IsLoading OrElse NewDocument = False Then Exit Sub
        ' More than two rows means at least one line exists, since the header row and the last row
        ' are not lines.
        If DetailGrid.Rows.Count > 2 Then
            ClearDetailGrid()
            Sum_Amount()
        End If
        ' Both modes start with the lines editable again; CreditNote_Mode then applies the chosen
        ' mode.
        Returned_Bill = False
        Me.btnEditItem.Enabled = True
        Me.btnDeleteItem.Enabled = True
        Me.pnlManualDiscountH.Enabled = True
        CreditNote_Mode()
    End Sub

    Private Sub chbSelectVan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectVan.CheckedChanged

    End Sub

    Private Sub chbSelectVan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSelectVan.Click
        ' Shows the salesman's van instead of the warehouse, or back.
        If LoadedForm = True AndAlso chbSelectVan.Enabled = True AndAlso txtSalesNo.Text <> "" Then
            ' Nothing is redrawn until a salesman is set, because the van depends on the salesman.
            Show_Warehouse_and_Van()
        End If
    End Sub

    ''' <summary>
    ''' Picks the customer from those of the chosen salesman and moves focus to the item code.
    ''' </summary>
    Private Sub btnLookupCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupCustomer.Click
        If IsLoading = True Then Exit Sub
        ' A salesman code without a description counts as missing, so a typed but unread code is
        ' refused.
        If txtSalesNo.Text = "" OrElse lblSalesDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid salesman data."), LanguageRM.Get_Language("Salesman"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Sub
        End If

        Try
            Dim FormLookup As New frmLookupCustomer
            ' Only the customers of the chosen salesman are listed.
            FormLookup.View_By_Salesman = True
            FormLookup.SalesmanNo = txtSalesNo.Text
            If FormLookup.ShowDialog() = DialogResult.OK Then
                If FormLookup.CustNo <> "" Then
                    Show_CustomerInfo(FormLookup.CustNo)
                    IsModified = True
                    ' After a customer is picked, entry continues at the item code.
                    txtItemCode.Focus()
                End If
            Else
                txtCustNo.Focus()
            End If
            FormLookup.Dispose()
            FormLookup.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupCustomer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Picks an item for the chosen warehouse and salesman, starting the search from the typed
    ''' code.
    ''' </summary>
    Private Sub btnLookupItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        If IsLoading = True Then Exit Sub
        ' A warehouse code without its name is refused, the same rule btnAddItem applies.
        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Warehouse"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Sub
        End If

        Try
            Dim FormLookup As New frmLookupProduct
            FormLookup.VanNo = txtWarehouse.Text
            FormLookup.SalesNo = txtSalesNo.Text
            FormLookup.Tag = "Product"
            FormLookup.LookupFor = txtItemCode.Text
            If FormLookup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If CV.String(FormLookup.LookupSelected) <> "" Then
                    txtItemCode.Text = FormLookup.LookupSelected
                    ' The picked code is read at once; focus goes to the quantity only if the item
                    ' is valid and not held.
                    If GetProductRecord(txtItemCode.Text) Then
                        txtQty.Focus()
                    Else
                        txtItemCode.Focus()
                    End If
                    ' IsModified is set even when the picked item is refused, because the code box
                    ' has already changed.
                    IsModified = True
                End If
            End If
            FormLookup.Dispose()
            FormLookup.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        ' Enter reads the typed item.
        If Asc(e.KeyChar) = 13 Then
            ' Enter on an empty box only clears the description, which keeps btnAddItem from
            ' accepting a line.
            If txtItemCode.TextLength > 0 Then
                ' An unknown or held item leaves the code selected so it can be typed again.
                If GetProductRecord(txtItemCode.Text.Trim) = False Then
                    txtItemCode.Focus()
                    txtItemCode.SelectAll()
                End If
            Else
                lbItemDesc.Text = ""
            End If
            IsModified = True
        End If
    End Sub

    Private Sub txtItemCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged
        ' Another code typed over a read item leaves no item read until Enter or the lookup.
        If txtItemCode.Text.Trim <> CV.String(rProduct.ItemCode) Then
            ' A blank description makes btnAddItem and btnLookupInvoiceNo refuse the line until
            ' the item is read again.
            lbItemDesc.Text = ""
        End If
    End Sub

    Private Sub ComboUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboUnit.SelectedIndexChanged
        ' An item returned against an invoice keeps the invoice's return price; otherwise the
        ' price list gives the price of the unit chosen.
        If LoadedForm = False OrElse ComboUnit.SelectedIndex < 0 Then Exit Sub
        Try
            ' The unit factor in ComboUnit.Tag is updated before the invoice check, so
            ' btnLookupInvoiceNo converts the quantity with the new unit even when the price
            ' stays.
            ComboUnit.Tag = UnitItemObj.GetUnitFactor(txtItemCode.Text.Trim, CStr(ComboUnit.SelectedValue))
            ' With an invoice chosen, the price from the invoice is kept.
            If txtInvoiceNo.Text.Trim <> "" Then Exit Sub
            txtPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(txtItemCode.Text, CStr(ComboUnit.SelectedValue), Invoice.Use_PriceList_No), 2)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtQty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty.TextChanged
        ' Changes made while the form is still loading do not count as edits.
        If LoadedForm Then IsModified = True
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when btnEditItem or Clear_ItemEntry set the box in code, so the
    ''' price box always follows the box's state.
    ''' </summary>
    Private Sub chbIsFree_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbIsFree.CheckedChanged
        ' A free item is returned at no value.
        txtPrice.Enabled = Not chbIsFree.Checked
    End Sub

    Private Sub chbIsFree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbIsFree.Click
        ' The invoice chosen for a paid item need not hold it free, so the choice is made again.
        txtInvoiceNo.Text = ""
        ' Click fires only for a user action, so loading a line for editing does not clear that
        ' line's invoice number.
        IsModified = True
    End Sub

    ''' <summary>
    ''' Picks the invoice that sold the item to this customer; its date and return price come
    ''' with it.
    ''' </summary>
    Private Sub btnLookupInvoiceNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupInvoiceNo.Click
        ' Both the customer and a read item are needed, because the invoice lookup searches by
        ' customer and item.
        If IsLoading = True Then Exit Sub
        If txtCustNo.Text = "" OrElse lblCustName.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Customer"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCustNo.Focus()
            Exit Sub
        End If
        ' A code typed over a read item has a blank description (see txtItemCode_TextChanged) and
        ' is refused here.
        If txtItemCode.Text.Trim = "" OrElse lbItemDesc.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        End If

        Try
            Dim f As New frmLookupInvoiceNo2
            f.CustNo = txtCustNo.Text.Trim
            f.ItemCode = txtItemCode.Text.Trim
            ' The quantity is passed in stock units: 2 in a unit whose factor in ComboUnit.Tag is
            ' 12 gives 24.
            f.Qty = CInt(CV.Double(txtQty.Text) * CV.Double(ComboUnit.Tag))
            f.IsFree = chbIsFree.Checked
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtInvoiceNo.Text = f.InvoiceNo
                ' The date is stored in Tag after the number is set, because setting Text runs
                ' txtInvoiceNo_TextChanged, which blanks Tag.
                txtInvoiceNo.Tag = f.InvoiceDate
                ' The invoice's return price replaces the price-list price.
                ' ComboUnit_SelectedIndexChanged and GetProductRecord then leave it unchanged
                ' while an invoice number is present.
                txtPrice.Text = CV.StringMoney(f.ReturnPrice, 2)
                IsModified = True
            End If
            f.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupInvoiceNo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtInvoiceNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInvoiceNo.KeyPress
        ' Enter in the invoice box opens the same lookup as the button.
        If Asc(e.KeyChar) = 13 Then btnLookupInvoiceNo.PerformClick()
    End Sub

    ''' <summary>
    ''' Any change to the number blanks the date in Tag, so callers that set both must set Text
    ''' first and Tag after.
    ''' </summary>
    Private Sub txtInvoiceNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvoiceNo.TextChanged
        ' A typed number has no invoice date until it is picked from the lookup.
        txtInvoiceNo.Tag = ""
    End Sub

    ''' <summary>
    ''' Adds the item in the entry fields as a return line, or replaces the line being edited.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        ' The checks run in order: warehouse, customer, item and unit, quantity, return type, then
        ' invoice. The first failure focuses its field and stops.
        If IsLoading = True Then Exit Sub

        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Warehouse"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Sub
        ElseIf txtCustNo.Text = "" OrElse lblCustName.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Customer"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtCustNo.Focus()
            Exit Sub
        ElseIf txtItemCode.Text.Trim = "" OrElse lbItemDesc.Text = "" OrElse ComboUnit.SelectedIndex < 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        ElseIf CV.Double(txtQty.Text) <= 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Return Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtQty.Focus()
            Exit Sub
        ElseIf cboReturnType.SelectedIndex < 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Return Type", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cboReturnType.Focus()
            Exit Sub
        ElseIf Use_Return_DetailByInvoice.Equals("1") AndAlso txtInvoiceNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Invoice No.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtInvoiceNo.Focus()
            Exit Sub
        End If

        ' A factor of zero or less is treated as 1, so the stock quantity never turns zero or
        ' negative.
        Dim UnitFactor As Double = UnitItemObj.GetUnitFactor(txtItemCode.Text.Trim, CStr(ComboUnit.SelectedValue))
        If UnitFactor <= 0 Then UnitFactor = 1
        Dim Qty As Double = CV.Double(txtQty.Text)
        Dim Price As Double = CV.Double(txtPrice.Text)
        ' A free line has amount 0. A paid one is Qty times Price passed to LANRERO.CRound with 2;
        ' for example 3 at 12.50 gives 37.50.
        Dim Amount As Double = If(chbIsFree.Checked, 0, LANRERO.CRound(Qty * Price, 2))

        With DetailGrid
            ' The line being edited is replaced in place; a new line goes above the grid's last row.
            Dim iRow As Integer = CV.Integer(lblSeq.Tag)
            ' lblSeq.Tag holds the row set by btnEditItem. An empty Tag, or a row outside 1 to
            ' Rows.Count - 2, adds a new line. With two lines Rows.Count is 4, so the new line
            ' goes in row 3 with ColSeq 3.
            If iRow < 1 OrElse iRow > .Rows.Count - 2 Then
                iRow = .Rows.Count - 1
                .Rows.Insert(iRow)
                .Item(iRow, "ColSeq") = iRow
            End If
            .Item(iRow, "ColItemCode") = txtItemCode.Text.Trim
            .Item(iRow, "ColDescription") = lbItemDesc.Text
            .Item(iRow, "ColIsFree") = If(chbIsFree.Checked, 1, 0)
            .Item(iRow, "ColReturnQty") = Qty
            ' The stock quantity is the return quantity times the factor: 3 at factor 12 gives 36.
            .Item(iRow, "ColStockQty") = Qty * UnitFactor
            .Item(iRow, "ColUnitName") = ComboUnit.Text
            .Item(iRow, "ColUnitCode") = CStr(ComboUnit.SelectedValue)
            .Item(iRow, "ColUnitFactor") = UnitFactor
            ' Cost, item discount, discount shares and VAT start at zero, and NetAmount equals
            ' Amount; Sum_Amount below fills the shares and VAT from the header discount.
            .Item(iRow, "ColCost") = 0
            .Item(iRow, "ColPrice") = Price
            .Item(iRow, "ColAmount") = Amount
            .Item(iRow, "ColItemDisc") = 0
            .Item(iRow, "ColNetAmount") = Amount
            .Item(iRow, "ColAvgDiscPer") = 0
            .Item(iRow, "ColAvgDiscBaht") = 0
            .Item(iRow, "ColVatAmount") = 0
            .Item(iRow, "ColOB_Seq") = 0
            .Item(iRow, "ColRTypeCode") = CStr(cboReturnType.SelectedValue)
            .Item(iRow, "ColReturnType") = CStr(cboReturnType.SelectedValue) & "-" & cboReturnType.Text
            .Item(iRow, "ColInvoiceNo") = txtInvoiceNo.Text.Trim
            .Item(iRow, "ColInvDate") = CV.String(txtInvoiceNo.Tag)
            ' The line records the system VAT rate in force when it is added.
            .Item(iRow, "ColVatRate") = Sys_VatRate
        End With

        ' Totals are recomputed before the entry is cleared. Clear_ItemEntry also resets
        ' lblSeq.Tag, so the next add creates a new line.
        Sum_Amount()
        Clear_ItemEntry()
        ' Warehouse and salesman stay as they are while the note holds lines.
        pnlWarehouse.Enabled = False
        pnlSales.Enabled = False
        IsModified = True
        txtItemCode.Focus()
    End Sub

    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        ' The disabled check also covers the double-click path and any other call to PerformClick.
        If IsLoading = True OrElse btnEditItem.Enabled = False Then Exit Sub
        Dim iRow As Integer = DetailGrid.Row
        ' Row 0 and the last row are not lines, so clicking them loads nothing.
        If iRow < 1 OrElse iRow > DetailGrid.Rows.Count - 2 Then Exit Sub

        With DetailGrid
            lblSeq.Text = CV.String(.Item(iRow, "ColSeq"))
            ' The grid row is kept in lblSeq.Tag so that btnAddItem replaces this line instead of
            ' adding one.
            lblSeq.Tag = iRow
            txtItemCode.Text = CV.String(.Item(iRow, "ColItemCode"))
            ' The item is read first because GetProductRecord reloads ComboUnit, which must hold
            ' the units before the line's unit can be selected.
            GetProductRecord(txtItemCode.Text)
            ComboUnit.SelectedValue = CV.String(.Item(iRow, "ColUnitCode"))
            chbIsFree.Checked = (CV.Bit(.Item(iRow, "ColIsFree")) = 1)
            ' The quantity is in the line's unit; ColStockQty is rebuilt from it when the line is
            ' saved again.
            txtQty.Text = CV.String(.Item(iRow, "ColReturnQty"))
            txtInvoiceNo.Text = CV.String(.Item(iRow, "ColInvoiceNo"))
            ' Tag is set after Text because changing the invoice number blanks Tag.
            txtInvoiceNo.Tag = CV.String(.Item(iRow, "ColInvDate"))
            ' The stored price is set last, after the unit and item handlers have had the chance
            ' to write a price-list price.
            txtPrice.Text = CV.StringMoney(CV.Double(.Item(iRow, "ColPrice")), 2)
            cboReturnType.SelectedValue = CV.String(.Item(iRow, "ColRTypeCode"))
        End With
        _Edit_ItemCode = txtItemCode.Text.Trim
        txtQty.Focus()
        txtQty.SelectAll()
    End Sub

    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        ' Deleting works only on an unlocked document and on rows 1 to Rows.Count - 2.
        If IsLoading = True OrElse btnDeleteItem.Enabled = False Then Exit Sub
        Dim iRow As Integer = DetailGrid.Row
        If iRow < 1 OrElse iRow > DetailGrid.Rows.Count - 2 Then Exit Sub

        ' Answering No leaves the grid unchanged.
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to delete the data?"), LanguageRM.Get_Language_ExactData("Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        With DetailGrid
            .Rows.Remove(iRow)
            ' Sequences are renumbered 1..n after a delete.
            For i As Integer = 1 To .Rows.Count - 2
                .Item(i, "ColSeq") = i
            Next
            ' Rows.Count = 2 means no lines remain. A new note then lets the user change the
            ' warehouse and salesman again, which btnAddItem had locked.
            If .Rows.Count = 2 AndAlso NewDocument Then
                pnlWarehouse.Enabled = True
                pnlSales.Enabled = True
            End If
        End With
        ' The entry is cleared first so that a pending edit cannot point at a row that has
        ' shifted.
        Clear_ItemEntry()
        Sum_Amount()
        IsModified = True
    End Sub

    Private Sub btnApplyDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyDisc.Click
        ' Checks the header discount, then applies it through Sum_Amount.
        If IsLoading = True Then Exit Sub
        ' A percentage of 100 or more, or a baht discount above the lines, is refused.
        If CV.Double(txtDiscPerH.Text) < 0 OrElse CV.Double(txtDiscPerH.Text) >= 100 OrElse CV.Double(txtDiscBahtH.Text) < 0 _
           OrElse CV.Double(txtDiscBahtH.Text) > CV.Double(lblSubTotal.Text) Then
            ' For example, 10 percent with 50 baht on a 400.00 subtotal is accepted, while 100
            ' percent or 450 baht is refused.
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Discount", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtDiscPerH.Focus()
            Exit Sub
        End If
        ' Sum_Amount reads both discount boxes again, so this one call spreads the new discount
        ' over the lines.
        Sum_Amount()
        IsModified = True
    End Sub

    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        ' Approval needs a loaded form and a saved document; a new or unnumbered note is refused.
        If LoadedForm = False OrElse IsLoading = True Then Exit Sub

        If lblDocNo.Text.Trim = "" OrElse NewDocument Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The stamp shown when the note was opened is compared with the stored one. If they
        ' differ, another machine saved in between and approval stops.
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, varTransacType, lblLastModified.Text.Trim) = True Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Can not update the data because they have been updated by the other machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            ' The question includes the document number, passed through mFunction.CSQ.
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to approve the data?") & vbCrLf & mFunction.CSQ(lblDocNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' On success the button is disabled and hidden, so the same note cannot be approved
            ' twice from this form.
            If TransacObj.Approved_Document(lblDocNo.Text, varTransacType) Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Tha data have been successfully approved."), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                btnApproved.Enabled = False
                btnApproved.Visible = False
            End If
            ' The stamp is read again after the attempt, so a later check on this form compares
            ' against the current value.
            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, varTransacType)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reopens a credit note in status D to N after the user confirms.
    ''' </summary>
    Private Sub btnChangeStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeStatus.Click
        ' Only an opened document can change status.
        If IsLoading = True OrElse NewDocument = True Then Exit Sub

        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to change the stock quantity ?"), "Confirm", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            ' On success the label shows the description for N, and the button is disabled so the
            ' change is not repeated.
            If TransacObj.ChangeStatus_D_to_N(lblDocNo.Text.Trim, varTransacType) = True Then
                lblDocStatus.Text = DataModule.ShowDocStatusDesc("N"c)
                btnChangeStatus.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnChangeStatus")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub DetailGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.BeforeEdit
        ' Only the return quantity of a line typed in (not one copied from an invoice) can be
        ' changed, and only on a draft.
        If Returned_Bill OrElse btnEditItem.Enabled = False OrElse Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) <> "N" _
           OrElse DetailGrid.Cols(e.Col).Name <> "ColReturnQty" Then
            ' Editing is refused for a returned bill, when btnEditItem is disabled (locked
            ' document), when the status label does not start with "N", or for any column other
            ' than ColReturnQty.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Recomputes a line after its return quantity is edited in the grid.
    ''' </summary>
    Private Sub DetailGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.AfterEdit
        With DetailGrid
            If .Cols(e.Col).Name <> "ColReturnQty" Then Exit Sub
            ' A quantity of zero or less is refused, and the old value is rebuilt from the stock
            ' quantity: 24 stock units at factor 12 give back 2.
            If CV.Double(.Item(e.Row, "ColReturnQty")) <= 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Return Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                .Item(e.Row, "ColReturnQty") = CV.Double(.Item(e.Row, "ColStockQty")) / CV.Double(.Item(e.Row, "ColUnitFactor"))
                Exit Sub
            End If
            ' A valid quantity updates the stock quantity: 3 at factor 12 gives 36.
            .Item(e.Row, "ColStockQty") = CV.Double(.Item(e.Row, "ColReturnQty")) * CV.Double(.Item(e.Row, "ColUnitFactor"))
            ' A free line keeps amount 0; a paid one is the quantity times the price passed to
            ' LANRERO.CRound with 2.
            If CV.Bit(.Item(e.Row, "ColIsFree")) = 1 Then
                .Item(e.Row, "ColAmount") = 0
            Else
                .Item(e.Row, "ColAmount") = LANRERO.CRound(CV.Double(.Item(e.Row, "ColReturnQty")) * CV.Double(.Item(e.Row, "ColPrice")), 2)
            End If
        End With
        ' The totals are recomputed only after a valid edit, since the invalid path exits earlier.
        Sum_Amount()
        IsModified = True
    End Sub

    Private Sub DetailGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.Click

    End Sub

    Private Sub DetailGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.DoubleClick
        ' A double-click opens the edit only when editing is allowed, so it follows the same locks
        ' as the button.
        If Me.btnEditItem.Enabled = True Then Me.btnEditItem.PerformClick()
    End Sub
#End Region

#Region "Item Function"
    ''' <summary>
    ''' Reads the item typed in the entry fields: its name and units, and the price of the
    ''' chosen unit. Returns False for an unknown or held item.
    ''' </summary>
    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        ' Reads the item for the chosen salesman and stores it in rProduct, which
        ' txtItemCode_TextChanged compares against.
        Try
            rProduct = ProdObj.Get_Product_by_Salesman_Product(iItemCode, txtSalesNo.Text.Trim)
            ' A record is accepted only if it exists and IsCancel is "0"; any other value is
            ' treated as held.
            If rProduct.IsRecord AndAlso CStr(rProduct.IsCancel) = "0" Then
                ' The box is set to the stored code, so it matches rProduct.ItemCode and the
                ' description set next is not cleared.
                txtItemCode.Text = rProduct.ItemCode
                lbItemDesc.Text = rProduct.ItemDesc
                UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, rProduct.ItemCode)
                ' The unit factor and price are set only when the combo has a selected unit after
                ' loading.
                If ComboUnit.SelectedIndex >= 0 Then
                    ComboUnit.Tag = UnitItemObj.GetUnitFactor(rProduct.ItemCode, CStr(ComboUnit.SelectedValue))
                    ' The price-list price is used only when no invoice is chosen, so an invoice's
                    ' return price is kept.
                    If txtInvoiceNo.Text.Trim = "" Then
                        txtPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(rProduct.ItemCode, CStr(ComboUnit.SelectedValue), Invoice.Use_PriceList_No), 2)
                    End If
                End If
                Return True
            End If
            ' On failure the description, price and units are cleared, so btnAddItem refuses the
            ' line.
            lbItemDesc.Text = ""
            txtPrice.Text = ""
            ComboUnit.DataSource = Nothing
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item is invalid or it is hold."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The result is False both for an unknown or held item and after an error.
        Return False
    End Function

    Private Sub Clear_ItemEntry()
        lblSeq.Text = ""
        ' A blank Tag makes the next btnAddItem add a new line instead of replacing one.
        lblSeq.Tag = Nothing
        txtItemCode.Text = ""
        lbItemDesc.Text = ""
        txtQty.Text = ""
        txtPrice.Text = ""
        ' Clearing the number also blanks the invoice date through txtInvoiceNo_TextChanged.
        txtInvoiceNo.Text = ""
        ' Unchecking re-enables the price box through chbIsFree_CheckedChanged.
        chbIsFree.Checked = False
        ComboUnit.DataSource = Nothing
        _Edit_ItemCode = ""
    End Sub

    ''' <summary>
    ''' Sums the typed return lines into the bill: the header discount (txtDiscPerH percent, then
    ''' txtDiscBahtH baht) is shared over the paid lines by their value, and VAT is taken by the
    ''' system VAT type (IV: included in the amounts, else added); a temporary bill has no VAT.
    ''' </summary>
    Private Sub Sum_Amount()
        ' Only rows 1 to Rows.Count - 2 are summed. With no lines, every total shows 0.00 except
        ' that a baht discount still gives a negative amount.
        Dim SubTotal As Double = 0
        With DetailGrid
            For i As Integer = 1 To .Rows.Count - 2
                ' A free line has NetAmount 0, so it gets no share of the discount and no VAT.
                If CV.Bit(.Item(i, "ColIsFree")) = 0 Then
                    .Item(i, "ColNetAmount") = CV.Double(.Item(i, "ColAmount")) - CV.Double(.Item(i, "ColItemDisc"))
                    SubTotal += CV.Double(.Item(i, "ColNetAmount"))
                Else
                    .Item(i, "ColNetAmount") = 0
                End If
            Next

            ' The percentage applies to the paid subtotal, and the baht discount is added on top:
            ' 10 percent of 400.00 is 40.00, plus 20.00 baht gives 60.00, leaving 340.00.
            Dim DiscPerAmt As Double = LANRERO.CRound(SubTotal * CV.Double(txtDiscPerH.Text) / 100, 2)
            Dim DiscBaht As Double = CV.Double(txtDiscBahtH.Text)
            Dim TotalDisc As Double = DiscPerAmt + DiscBaht
            Dim AfterDisc As Double = SubTotal - TotalDisc
            ' A temporary bill forces NV. Otherwise the system VAT type is read in upper case.
            Dim VatType As String = If(chbTemporaryBill.Checked, "NV", CV.String(Sys_VatType).ToUpper)
            Dim VatRate As Double = CV.Double(Sys_VatRate)

            For i As Integer = 1 To .Rows.Count - 2
                Dim LineNet As Double = CV.Double(.Item(i, "ColNetAmount"))
                ' Each line's share is its net divided by the subtotal: a 300.00 line in a 400.00
                ' bill takes 0.75, which is 30.00 of the 40.00 and 15.00 of the 20.00.
                Dim Share As Double = If(SubTotal = 0, 0, LineNet / SubTotal)
                .Item(i, "ColAvgDiscPer") = DiscPerAmt * Share
                .Item(i, "ColAvgDiscBaht") = DiscBaht * Share
                If VatType = "NV" Then
                    .Item(i, "ColVatAmount") = 0
                Else
                    ' Line VAT is taken on the line net after its two discount shares; for the
                    ' 300.00 line above, 255.00.
                    .Item(i, "ColVatAmount") = Calculate_Vat(VatType, VatRate, "1", LineNet - DiscPerAmt * Share - DiscBaht * Share)
                End If
            Next

            Dim VatTotal As Double = 0
            Dim NetTotal As Double = AfterDisc
            ' With IV the VAT is contained in the amounts, so the net total stays 340.00 and only
            ' the VAT part is split out.
            If VatType = "IV" Then
                VatTotal = LANRERO.CRound(Calculate_Vat("IV", VatRate, "1", AfterDisc), 2)
            ElseIf VatType <> "NV" Then
                ' Any type other than IV and NV is treated as excluded VAT and added on top of the
                ' discounted total.
                VatTotal = LANRERO.CRound(Calculate_Vat("EV", VatRate, "1", AfterDisc), 2)
                NetTotal = AfterDisc + VatTotal
            End If

            lblSubTotal.Text = SubTotal.ToString("#,##0.00")
            lblManualDiscount.Text = TotalDisc.ToString("#,##0.00")
            lblTotalBillDiscount.Text = TotalDisc.ToString("#,##0.00")
            ' The before-VAT figure is the net total minus VAT. This gives the discounted total
            ' for EV and NV, and the discounted total less its contained VAT for IV.
            lblBeforeVatTotal.Text = (NetTotal - VatTotal).ToString("#,##0.00")
            lblVatTotal.Text = VatTotal.ToString("#,##0.00")
            lblNetTotal.Text = NetTotal.ToString("#,##0.00")
        End With
    End Sub
#End Region

End Class
