Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmCreateFromCN
    Inherits System.Windows.Forms.Form

    Private Sub btnLookupWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupWarehouse.Click
        If IsLoading = True Then Exit Sub

        Try
            Dim f As New frmLookupVan
            f.Select_Warehouse = True 'Load only warehouse
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtWarehouse.Text = f.VanNo
                ' Picking a new warehouse clears the salesperson and customer, so they must be
                ' picked again for that warehouse.
                If txtWarehouse.TextLength > 0 Then
                    lblWarehouse.Text = VanObj.Get_WarehouseName(txtWarehouse.Text)
                    txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    txtCustNo.Text = ""
                    lblCustName.Text = ""
                    IsModified = True
                End If
            Else
                txtWarehouse.Focus()
                txtWarehouse.SelectAll()
            End If
            f.Dispose()
            f.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        If IsLoading = True Then Exit Sub

        Dim ErrMsg As String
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
                f.WarehouseCode = txtWarehouse.Text
                f.Select_All_Warehouse = True
            End If
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtSalesNo.Text = f.SalesNo
                If txtSalesNo.TextLength > 0 Then
                    Show_SalesInfo(txtSalesNo.Text, True, "")

                    Show_Warehouse_and_Van()

                    ' The customer is cleared because a new salesperson was chosen; the warehouse
                    ' and van are shown again for that salesperson.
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
        If IsLoading = True Then Exit Sub
        ' IsLoading stays True while the document is filled in, so the lookup buttons exit at once
        ' if clicked during Application.DoEvents in Display_Document. The Finally block clears it
        ' again even when the load fails.
        IsLoading = True
        Try
            Dim tmpDocNo As String = ""
            Dim f As New frmLookupDocument(True)
            ' The same type "4" is passed to Display_Document, so the header and details come from
            ' the same transaction type.
            f.TransacType = "4"
            f.Tag = "CreditNote"
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                tmpDocNo = f.DocumentNo
            End If
            f.Dispose()
            f.Close()
            f = Nothing
            ' An empty number means the lookup was cancelled; the form is left as it was.
            If tmpDocNo.Trim <> "" Then
                ' The form is reset first so nothing from the previous document remains. The
                ' reference, warehouse and sales panels are then locked because an existing note
                ' is only viewed.
                Create_NewDoc()
                NewDocument = False
                pnlRef.Enabled = False
                pnlWarehouse.Enabled = False
                pnlSales.Enabled = False

                Display_Document(tmpDocNo, "4")

                ' Cleared after loading so the values set by Display_Document do not count as user
                ' changes.
                IsModified = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
        End Try

    End Sub

    '*** Display the transaction details ***
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim DS As New DataSet
            Dim DS2 As New DataSet
            Dim dr, dr2 As DataRow
            Dim linecount As Short
            Dim BalQty, RefQty, RetQty As Integer
            Dim ErrMsg As String

            DS = TransacObj.GetTransacHeaderByDocNo(DocumentNo, TransactionType)
            ' Without a header row the message is shown and the grid is left untouched; the
            ' Finally block still restores the cursor.
            If DS.Tables("TransacHeader").Rows.Count > 0 Then

                dr = DS.Tables("TransacHeader").Rows(0)

                ' Only the value 1 counts as exported; any other value shows "No".
                If dr.Item("Export") = 1 Then
                    lblExportStatus.Text = "Yes"
                Else
                    lblExportStatus.Text = "No"
                End If

                txtRefDocNo.Text = dr.Item("RefNo")

                ' If the stored date cannot be converted, the picker keeps its previous value and
                ' loading carries on.
                If Not IsDBNull(dr.Item("RefDate")) AndAlso CV.String(dr.Item("RefDate")) <> "" Then
                    Try
                        Me.dtRefDocDate.Value = RevertDateFormat(dr.Item("RefDate"))
                    Catch ex As Exception

                    End Try
                End If

                ' A credit note with no reference number is shown as a per-item return. One with a
                ' reference is shown as a full return, and its items and header discount are
                ' locked.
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

                    ' Tag records whether the reference number exists as a type "3" document; only
                    ' in that case is the View button hidden here.
                    If TransacObj.Exist_Document(CStr(txtRefDocNo.Text.Trim()), "3") = True Then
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
                    pnlCN.Enabled = False
                    pnlRef.Enabled = False
                    pnlWarehouse.Enabled = False
                    pnlSales.Enabled = False
                    gbProduct.Enabled = False
                    btnEditItem.Enabled = False
                    btnDeleteItem.Enabled = False
                    pnlManualDiscountH.Enabled = False
                End If

                ' For an N document this adds one more case: an approved bill keeps its header
                ' discount locked. P and C are already covered by the block above.
                If CV.Bit(dr.Item("Approved")) = 1 _
                    OrElse CV.String(dr.Item("DocStatus")) = "P" _
                    OrElse CV.String(dr.Item("DocStatus")) = "C" _
                    Then
                    pnlManualDiscountH.Enabled = False
                End If

                lblLastModified.Text = TransacObj.GetTransac_Modified(DocumentNo, TransactionType)

                lblDocNo.Text = dr.Item("DocNo")
                Try
                    Me.dtDocDate.Value = RevertDateFormat(dr.Item("DocDate"))
                Catch ex As Exception

                End Try
                Show_CustomerInfo(dr.Item("CustNo"))
                lblDocStatus.Text = ShowDocStatusDesc(dr.Item("DocStatus"))

                '--- Show Sales
                txtSalesNo.Text = CV.String(dr.Item("SalesNo"))
                Show_SalesInfo(txtSalesNo.Text, True, "")

                '--- Display Warehouse ---
                txtWarehouse.Text = CV.String(dr.Item("VanNo"))
                txtNote.Text = CV.String(dr.Item("Note"))

                ' When the van option is hidden it is always unchecked. Otherwise it is checked
                ' only when VanNo is not a warehouse.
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
                ' Both labels show the percent discount amount plus the fixed discount, e.g.
                ' DiscPerAmt 50 and DiscBaht 20 give "70.00"; "#,##0.00" turns 1234.5 into
                ' "1,234.50".
                lblManualDiscount.Text = (CV.Double(dr.Item("DiscPerAmt")) + CV.Double(dr.Item("DiscBaht"))).ToString("#,##0.00")
                lblTotalBillDiscount.Text = (CV.Double(dr.Item("DiscPerAmt")) + CV.Double(dr.Item("DiscBaht"))).ToString("#,##0.00")
                lblBeforeVatTotal.Text = CV.Double(dr.Item("TotalAfterDisc")).ToString("#,##0.00")
                lblVatTotal.Text = CV.Double(dr.Item("VatTotal")).ToString("#,##0.00")
                lblNetTotal.Text = CV.Double(dr.Item("NetTotal")).ToString("#,##0.00")

                BranchCode_OB = CV.String(dr.Item("BranchCode"))
                CompanyID_OB = CV.String(dr.Item("CompanyID"))
                ' A VatType of NV marks a temporary bill. The box is locked because the VAT type
                ' of a saved note is not changed here.
                If CV.String(dr.Item("VatType")) = "NV" Then
                    chbTemporaryBill.Checked = True
                Else : chbTemporaryBill.Checked = False
                End If
                chbTemporaryBill.Enabled = False
            Else
                ErrMsg = "Cannot open the document."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(ErrMsg), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' The grid is emptied first so a repeated lookup does not append to the previous
            ' items.
            ClearDetailGrid()
            DS2 = TransacObj.GetTransacDetailByDocNo_CreateFrom_CN(DocumentNo, TransactionType)
            For Each dr2 In DS2.Tables("TransacDetail").Rows
                With Me.DetailGrid
                    ' Each item is inserted above the grid's final row, so that row stays last and
                    ' items keep the order the query returns. The count is cast to Short, so a
                    ' grid past 32767 rows overflows.
                    linecount = CShort(.Rows.Count - 1)
                    .Rows.Insert(linecount)
                    RefQty = CV.Integer(dr2.Item("RefQty"))
                    RetQty = CV.Integer(dr2.Item("ReturnedQty"))
                    BalQty = RefQty - RetQty
                    ' Qty is held in stock units and CInt rounds it to a whole number; the return
                    ' quantity in the chosen unit is stock units divided by UnitFactor, e.g. Qty
                    ' 24 with UnitFactor 12 shows 2.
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
                    ' Shown as code, a dash and its description; the bare code is kept in
                    ' ColRTypeCode.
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
                    Application.DoEvents()
                End With
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
