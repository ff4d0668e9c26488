' Handles the purchase-order form's lookups: choosing a supplier, warehouse and product through
' modal dialogs, opening an existing order, adding lines and printing. Each lookup copies the
' dialog's choice into a text box and then fills the matching name label. Those labels are what
' later lookups check to decide whether a supplier or warehouse is valid. Opening an order runs
' LookUp_Document, which calls Display_Document to fill the header and the dgvPO lines, then
' enables or hides controls by approval, copy mode and status. The shared LoadedForm flag is
' cleared while the screen is being filled and set back in Finally blocks, and IsModified marks
' unsaved changes that block View_Report.
Option Strict Off
Option Explicit On

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region "  Global variable... "

#End Region

#Region "  Controls "
#End Region

#Region " Supplier and warehouse  "

    Private Sub btnLookupSupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSupplier.Click
        Try
            Dim frm As New frmSelectSupplier
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' SuppCode is copied only when the dialog returns OK, so cancelling leaves the
                ' current supplier unchanged.
                txtSupplier.Text = frm.SuppCode
                If txtSupplier.TextLength > 0 Then
                    ' The name label is filled only for a non-empty code, but IsModified is still
                    ' set on any OK result, even when the returned code is empty.
                    Show_Supplier(txtSupplier.Text)
                End If
                IsModified = True
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupSupplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLookupWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupWarehouse.Click
        Dim msg As String

        ' Both the code and its resolved name are required, so a typed code that Show_Supplier
        ' could not turn into a name also fails this check.
        If txtSupplier.Text = "" OrElse lblSupplier.Text = "" Then
            msg = "Invalid supplier data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Supplier", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtSupplier.Focus()
            Exit Sub
        End If

        Try
            Dim frm As New frmLookupVan
            ' Select_Warehouse puts the van lookup into warehouse mode, and the result is read
            ' from its VanNo property.
            frm.Select_Warehouse = True
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtWarehouse.Text = frm.VanNo
                If txtWarehouse.TextLength > 0 Then
                    Show_Warehouse(txtWarehouse.Text)
                    ' Totals are recalculated right after a new warehouse is resolved, and the
                    ' order is marked as changed only when a code was actually returned.
                    SummaryTotal()
                    IsModified = True
                End If
            Else
                ' On cancel, focus goes back to the warehouse box with its text selected, so the
                ' user can type a code directly.
                txtWarehouse.Focus()
                txtWarehouse.SelectAll()
            End If
            frm.Dispose()
            frm.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Add an item from lookup item "

    Private Sub btnLookupItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        Dim msg As String

        ' Items can be looked up only after both the supplier and the warehouse have resolved
        ' names, and they are checked in that order.
        If txtSupplier.Text = "" OrElse lblSupplier.Text = "" Then
            msg = "Invalid supplier data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Supplier", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtSupplier.Focus()
            Exit Sub
        End If

        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            msg = "Invalid warehouse data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Sub
        End If
        Try
            Dim frm As New frmLookupProduct
            frm.Tag = "Product"
            ' The current item code is passed in as the starting search text for the product
            ' dialog.
            frm.LookupFor = txtItemCode.Text
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtItemCode.Text = frm.LookupSelected
                If txtItemCode.TextLength > 0 Then
                    ' The sequence label moves to the next row number only when the chosen code
                    ' differs from the line being edited. For example, with 3 lines in the grid a
                    ' new item shows 4, while re-picking the edited item keeps its original
                    ' sequence.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        lblSeq.Text = CV.String(dgvPO.Rows.Count + 1)
                    End If
                    ' Focus goes to quantity only when GetProductRecord found an active product;
                    ' otherwise it returns to the item code.
                    If GetProductRecord(txtItemCode.Text) = True Then
                        txtQty.Focus()
                    Else
                        txtItemCode.Focus()
                    End If
                Else
                    txtItemCode.Focus()
                End If
                IsModified = True
            End If
            frm.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Show_Supplier(ByVal iSuppCode As String)
        Try
            ' Whatever name comes back becomes the label text that btnLookupWarehouse_Click and
            ' btnLookupItem_Click test for emptiness.
            lblSupplier.Text = SupplierObj.Get_SupplierName(iSuppCode)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Supplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Warehouse(ByVal iWhCode As String)
        Try
            lblWarehouse.Text = VanObj.Get_WarehouseName(iWhCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region "  Look up PO document "

    Friend Sub LookUp_Document()
        ' LoadedForm acts as a re-entry guard: a second call while the screen is loading returns
        ' at once, and the Finally block sets the flag back to True.
        If LoadedForm = False Then
            Exit Sub
        End If

        LoadedForm = False
        Try
            Dim DocNo As String = ""
            Dim frm As New frmLookUp_PODocument
            ' The dialog is opened with transaction type "A" and Approved set to True. The same
            ' "A" is passed on to Display_Document.
            frm.TransacType = "A"
            frm.Approved = True
            frm.Tag = "Purchase Order"
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                DocNo = frm.DocumentNo
                If DocNo.Trim <> "" Then
                    ' The approve button is shown only for orders that are not yet approved. This
                    ' check runs before Clear_Screen, so it rests on the chosen number, not on
                    ' screen state.
                    If PoObj.Get_Approved(DocNo) = True Then
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                    Else
                        btnApproved.Enabled = True
                        btnApproved.Visible = True
                    End If
                End If

                ' The screen is cleared on every OK result, even when the returned document number
                ' is blank.
                Clear_Screen()

                If DocNo.Trim <> "" Then

                    ' In copy mode NewDocument and the copy button are left alone, so the loaded
                    ' lines can be saved as a new order.
                    If IsCopyForm = False Then
                        NewDocument = False
                        btnCopyForm.Visible = False
                    End If
                    ' Display_Document sets LoadedForm back to True in its own Finally, so the
                    ' flag is already True for the rest of the steps here.
                    Display_Document(DocNo, "A")


                    ' Date, reference, supplier and warehouse are locked for an opened order. The
                    ' copy-mode branch below unlocks supplier and warehouse again.
                    DTPDocDate.Enabled = False
                    pnlRef.Enabled = False
                    pnlSupplier.Enabled = False
                    pnlWarehouse.Enabled = False

                    If IsCopyForm = False Then

                        ' For an approved original, product entry, line editing and the header
                        ' discount are all locked. An unapproved one reopens the item controls but
                        ' leaves the discount panel as Clear_Screen left it.
                        If PoObj.Get_Approved(DocNo) = True Then
                            gbProduct.Enabled = False
                            btnEditItem.Enabled = False
                            btnDeleteItem.Enabled = False

                            pnlManualDiscountH.Enabled = False
                            btnApplyDisc.Enabled = False
                            btnApplyDisc.Visible = False
                        Else
                            gbProduct.Enabled = True
                            btnEditItem.Enabled = True
                            btnDeleteItem.Enabled = True
                        End If
                    Else
                        gbProduct.Enabled = True
                        btnEditItem.Enabled = True
                        btnDeleteItem.Enabled = True

                        pnlSupplier.Enabled = True
                        pnlWarehouse.Enabled = True

                        pnlManualDiscountH.Enabled = True
                        btnApplyDisc.Enabled = True
                        btnApplyDisc.Visible = True
                    End If

                    ' The status checks run after the approval and copy logic, so they can
                    ' override it. A "Canceled" status disables every edit control and the note,
                    ' whatever the approval state.
                    If lblDocStatus.Text.StartsWith("Canceled") Then
                        btnApproved.Visible = False
                        btnFinish.Visible = False
                        btnBackToPending.Visible = False

                        gbProduct.Enabled = False
                        btnEditItem.Enabled = False
                        btnDeleteItem.Enabled = False

                        pnlManualDiscountH.Enabled = False
                        btnApplyDisc.Enabled = False
                        btnApplyDisc.Visible = False

                        txtNote.Enabled = False
                    End If

                    ' The status text comes from ShowPODocStatusDesc, and only its prefix is
                    ' tested. A "Pending" order can be finished, and a "Finished" one can only be
                    ' moved back to pending.
                    If lblDocStatus.Text.StartsWith("Pending") Then
                        btnFinish.Visible = True
                        btnBackToPending.Visible = False
                    End If

                    If lblDocStatus.Text.StartsWith("Finished") Then
                        btnFinish.Visible = False
                        btnBackToPending.Visible = True

                        pnlManualDiscountH.Enabled = False
                        btnApplyDisc.Enabled = False
                        btnApplyDisc.Visible = False

                        txtNote.Enabled = False
                    End If


                    txtItemCode.Focus()
                    ' IsModified is cleared last, so a freshly opened order can be printed without
                    ' saving.
                    IsModified = False

                End If
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            LoadedForm = True
        End Try
    End Sub

    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)

        Dim DTa As New DataSet
        Dim DR As DataRow
        Dim I As Int16
        Dim OrderQty As Integer
        Dim Vat As Double
        Dim RecQty As Integer

        ' LoadedForm stays False while the controls are filled. It is restored, and the cursor
        ' reset, in Finally even when the header is missing and the method exits early.
        LoadedForm = False
        Try
            DTa = New DataSet
            DTa = PoObj.GetPOHeaderByPoNo(DocumentNo)
            If DTa.Tables(0).Rows.Count > 0 Then
                DR = DTa.Tables(0).Rows(0)

                If DR("DocStatus") <> "Normal" Then
                End If

                ' In copy mode the document number, date and status keep their new-document
                ' values, and only the supplier, warehouse, note, totals and lines are taken over.
                If IsCopyForm = False Then
                    lblDocNo.Text = DR("PONo")
                    DTPDocDate.Value = DataModule.RevertDateFormat(CStr(DR("PODate")))
                    lblDocStatus.Text = DataModule.ShowPODocStatusDesc(CStr(DR("DocStatus")))
                End If

                txtSupplier.Text = DR("SuppCode")
                txtWarehouse.Text = DR("VanNo")
                ' Names are looked up after both codes are set, so the warehouse and item lookup
                ' checks pass for a loaded order.
                Show_Supplier(txtSupplier.Text)
                Show_Warehouse(txtWarehouse.Text)
                txtNote.Text = DR("Note")

                lblSubTotal.Text = CV.Double(DR("TotalBeforeDisc")).ToString("#,##0.00")
                txtDiscPerH.Text = CV.Double(DR("DiscPer")).ToString("#,##0.00")
                txtDiscBahtH.Text = CV.Double(DR("DiscBaht")).ToString("#,##0.00")

                ' Both discount labels show the percentage discount amount plus the fixed
                ' discount. For example, DiscPerAmt 50 and DiscBaht 20 give "70.00".
                lblManualDiscount.Text = (CV.Double(DR("DiscPerAmt")) + CV.Double(DR("DiscBaht"))).ToString("#,##0.00")
                lblTotalBillDiscount.Text = (CV.Double(DR("DiscPerAmt")) + CV.Double(DR("DiscBaht"))).ToString("#,##0.00")

                lblBeforeVatTotal.Text = CV.Double(DR("AmountTotal")).ToString("#,##0.00")
                lblVatTotal.Text = CV.Double(DR("VatTotal")).ToString("#,##0.00")
                lblNetTotal.Text = CV.Double(DR("NetTotal")).ToString("#,##0.00")

            Else
                Dim msg As String = "Cannot open the document."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' If the header row is missing, the method exits before this point, so the existing
            ' grid lines are kept.
            Call ClearDetailGrid()

            Dim DTa_D As New DataSet
            DTa_D = PoObj.GetPODetailByDocNo(DocumentNo)
            For I = 0 To DTa_D.Tables(0).Rows.Count - 1
                ' Stored quantities are in base units and are divided by UnitFactor. With Option
                ' Strict Off the Double result is rounded into the Integer using banker's
                ' rounding. For example, Qty 24 with factor 12 gives 2, and Qty 30 gives 2.5,
                ' which rounds to 2.
                OrderQty = DTa_D.Tables(0).Rows(I)("Qty") / DTa_D.Tables(0).Rows(I)("UnitFactor")
                ' When vatType is "IV", column 22 shows NetAmount alone. Otherwise VAT rounded to
                ' 2 places is added: NetAmount 100 with VatAmount 7.004 gives 107.00.
                If vatType.Equals("IV") Then
                    Vat = DTa_D.Tables(0).Rows(I)("NetAmount")
                Else
                    Vat = DTa_D.Tables(0).Rows(I)("NetAmount") + Math.Round(DTa_D.Tables(0).Rows(I)("VatAmount"), 2)
                End If
                RecQty = DTa_D.Tables(0).Rows(I)("ReceivedQty") / DTa_D.Tables(0).Rows(I)("UnitFactor")

                With dgvPO
                    ' Rows.Item(I) assumes the grid was empty when the loop began, so the row
                    ' added in each pass sits at index I.
                    .Rows.Add()
                    .Rows.Item(I).Cells(0).Value = I + 1
                    .Rows.Item(I).Cells(1).Value = DTa_D.Tables(0).Rows(I)("ItemCode")
                    .Rows.Item(I).Cells(2).Value = DTa_D.Tables(0).Rows(I)("ItemDesc")
                    .Rows.Item(I).Cells(3).Value = DTa_D.Tables(0).Rows(I)("IsFree")
                    .Rows.Item(I).Cells(4).Value = OrderQty
                    .Rows.Item(I).Cells(5).Value = RecQty
                    ' Column 6 holds the outstanding quantity in order units. For example, 2
                    ' ordered and 1 received gives 1.
                    .Rows.Item(I).Cells(6).Value = OrderQty - RecQty
                    .Rows.Item(I).Cells(7).Value = DTa_D.Tables(0).Rows(I)("UnitCode")
                    .Rows.Item(I).Cells(8).Value = DTa_D.Tables(0).Rows(I)("UnitFactor")
                    .Rows.Item(I).Cells(9).Value = DTa_D.Tables(0).Rows(I)("UnitName")
                    .Rows.Item(I).Cells(10).Value = DTa_D.Tables(0).Rows(I)("Price")

                    .Rows.Item(I).Cells(12).Value = DTa_D.Tables(0).Rows(I)("DiscountPer1")
                    .Rows.Item(I).Cells(13).Value = DTa_D.Tables(0).Rows(I)("DiscountPer2")
                    .Rows.Item(I).Cells(14).Value = DTa_D.Tables(0).Rows(I)("DiscountPer3")
                    .Rows.Item(I).Cells(15).Value = DTa_D.Tables(0).Rows(I)("DiscountPerAmt")
                    .Rows.Item(I).Cells(16).Value = DTa_D.Tables(0).Rows(I)("DiscountBaht")
                    .Rows.Item(I).Cells(17).Value = CV.StringMoney(DTa_D.Tables(0).Rows(I)("Amount"), 2)
                    .Rows.Item(I).Cells(18).Value = CV.StringMoney(DTa_D.Tables(0).Rows(I)("Discount"), 2)
                    .Rows.Item(I).Cells(19).Value = DTa_D.Tables(0).Rows(I)("AmtAfterDisc")
                    .Rows.Item(I).Cells(20).Value = CV.StringMoney(DTa_D.Tables(0).Rows(I)("NetAmount"), 2)
                    .Rows.Item(I).Cells(21).Value = CV.StringMoney(DTa_D.Tables(0).Rows(I)("VatAmount"), 2)
                    .Rows.Item(I).Cells(22).Value = CV.StringMoney(Vat, 2)

                    ' The cell value holds the formatted money string, while its Tag keeps the raw
                    ' VAT amount as a Single.
                    .Rows.Item(I).Cells(21).Tag = CV.Single(DTa_D.Tables(0).Rows(I)("VatAmount"))
                    .Rows.Item(I).Cells("ColAvgDiscPer").Value = DTa_D.Tables(0).Rows(I)("AvgDiscPer")
                    .Rows.Item(I).Cells("ColAvgDiscBaht").Value = DTa_D.Tables(0).Rows(I)("AvgDiscBaht")
                End With

            Next
            ' After loading, the sequence label points to the next free row number.
            lblSeq.Text = CV.String(dgvPO.Rows.Count + 1)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            LoadedForm = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
#End Region

#Region "  Re-print PO Document "

    Friend Sub View_Report()
        Dim msg As String
        Dim strThaiMoney As String
        ' Printing reads the saved order from the database, so unsaved changes or an order that
        ' has never been saved ("New Document") stop it.
        If IsModified = True Then
            msg = "Please save the data before printing."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try

            If lblDocNo.Text = "New Document" Then
                Exit Sub
            End If

            ' The net total is parsed back from its "#,##0.00" label text. For example, "1,234.50"
            ' becomes 1234.5, which is then passed to CV.StringMoney_.
            strThaiMoney = CV.StringMoney_(CDbl(lblNetTotal.Text))

            ' The shared report object is closed before the next layout is loaded from the
            ' application folder.
            ReportObj.Report.Close()

            ReportObj.Report.Load(Application.StartupPath & "\Report_New\PurchaseOrder\rptPurchaseOrder.rpt")
            ReportObj.Report.SetParameterValue("strPONo", lblDocNo.Text)
            ' The report receives the order number and the money text wrapped in parentheses. The
            ' connection is set from LANRERO settings just before the preview.
            ReportObj.Report.SetParameterValue("strThaiTotalMoney", "( " & strThaiMoney & " )")
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            ReportObj.PreviewReport()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


#End Region

#Region " Add item to purchase order from lookup item.. "

#Region " Retreives Product Info "

    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim prodType As New Product.ProductType
        prodType = New Product.ProductType
        Dim StkOnHand As Integer = 0

        Try
            ' The unit combo is filled first, because its SelectedValue then picks the unit price
            ' used just below.
            UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, iItemCode)

            prodType = ProdObj.GetProduct(iItemCode)
            If prodType.IsRecord = True Then
                ' Fields are filled only when IsCancel converts to "0". Any other value clears the
                ' entry fields and shows a warning.
                If CStr(prodType.IsCancel) = "0" Then

                    lbItemDesc.Text = prodType.ItemDesc
                    lbPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(ComboUnit.SelectedValue, prodType.ItemCode), 2)
                    txtPrice.Text = CV.StringMoney(UnitBO_Obj.GetItemUnitPrice(ComboUnit.SelectedValue, prodType.ItemCode), 2)
                    ' Stock on hand is read for the selected warehouse, so a warehouse code must
                    ' already be set. btnLookupItem_Click ensures this before calling here.
                    lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, prodType.ItemCode, StkOnHand)
                    GetProductRecord = True

                Else
                    lbItemDesc.Text = ""
                    txtQty.Text = ""
                    lbPrice.Text = ""
                    lbCurrentStock.Text = ""
                    ComboUnit.Text = ""

                    Dim msg As String = "The item is invalid or it is hold."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    GetProductRecord = False
                End If
            Else
                ' An item code that is not found clears the same fields as a cancelled one, but
                ' shows no message.
                lbItemDesc.Text = ""
                txtQty.Text = ""
                lbPrice.Text = ""
                lbCurrentStock.Text = ""
                ComboUnit.Text = ""

                GetProductRecord = False
            End If

        Catch ex As Exception
            ' If an exception is caught, the function returns its default value of False.
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' NewRecord is set to True on every path, whether the product was found, rejected or
        ' raised an error.
        NewRecord = True

    End Function

#End Region

    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Dim msg As String

        ' An empty description means GetProductRecord did not accept the current code, so the line
        ' cannot be added.
        If txtItemCode.Text.Trim = "" OrElse lbItemDesc.Text.Trim = "" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
            Exit Sub
        End If
        If txtQty.Text.Trim = "" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtQty.Focus()
            Exit Sub
        End If

        ' Only negative quantities are rejected here, so a quantity of zero passes on to
        ' AddItemToDetailGrid.
        If CV.Integer(txtQty.Text.Trim) < 0 Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Nagative Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtQty.Focus()
            Exit Sub
        End If

        If AddItemToDetailGrid() = True Then
            ' LoadedForm is held False while totals are recomputed and the entry fields are reset.
            ' It is set back to True after the If block, whether or not the line was added.
            LoadedForm = False


            SummaryTotal()
            txtQty.Text = ""
            lbItemDesc.Text = ""
            lbPrice.Text = ""
            txtPrice.Text = ""

            txtItemCode.Text = ""
            ComboUnit.DataSource = Nothing
            lbCurrentStock.Text = ""
            txtPer1.Text = "0.0"
            txtPer2.Text = "0.0"
            txtPer3.Text = "0.0"
            txtTotalAmtDisc.Text = "0.0"
            txtDiscBaht.Text = "0.0"
            lbPrice.Text = ""
            lbAmount.Text = ""
            chbIsFree.Checked = False
            ' Unticking the free flag re-enables the price box and the discount group for the next
            ' line.
            txtPrice.Enabled = Not chbIsFree.Checked
            gbDiscountDetail.Enabled = Not chbIsFree.Checked
            IsModified = True

            ' Clearing _Edit_ItemCode makes the next lookup count as a new line, so
            ' btnLookupItem_Click moves the sequence on.
            _Edit_ItemCode = ""

            lblSeq.Text = Convert.ToString(dgvPO.Rows.Count + 1)
            txtItemCode.Focus()

            ' The edit and delete buttons follow the grid's row count after the add.
            If dgvPO.RowCount > 0 Then
                btnEditItem.Enabled = True
                btnDeleteItem.Enabled = True
            Else
                btnEditItem.Enabled = False
                btnDeleteItem.Enabled = False
            End If
        End If
        LoadedForm = True
    End Sub

#End Region

End Class
