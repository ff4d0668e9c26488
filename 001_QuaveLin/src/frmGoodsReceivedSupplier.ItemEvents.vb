' Manages the line items of a goods-received-from-supplier document. It adds, edits, deletes and
' renumbers rows in dgvGoodsReceived and prints the document. Posting the rows into warehouse
' stock and cancelling the document both run inside a TransacObj transaction, and cancelling
' reverses stock that was already posted. Form-level state ties the handlers together: IsLoading
' blocks re-entry, IsModified means unsaved changes, lblUpdateStk shows whether stock was posted,
' and _Edit_ItemCode with lblSeq tracks which row the entry fields hold. Lines must be saved
' before stock can be posted, and all documents here use type code "A".
Imports QuaveLin.CV
Imports QuaveLin.DocumentType
Imports QuaveLin.LanguageRM
Imports QuaveLin.PublicClass
Imports QuaveLin.StockMovementDetail
Imports QuaveLin.TransactionType
Imports QuaveLin.USER
Imports QuaveLin.OrderPurchaseBO

Partial Public Class frmGoodsReceivedSupplier
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False unless every check passes and the commit succeeds, because a VB function's
    ''' implicit return value starts as False.
    ''' </summary>
    Friend Function Cancel_Document() As Boolean
        If IsLoading Then Exit Function
        ' Cancelling requires delete permission, not edit permission.
        If Not rGroupPermission.Deleted = RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Function
        End If
        Dim DocObj As New DocNumber
        Dim Stk As New StockOnVan
        Dim rsTransacDetail As New DataSet
        ' A document that has never been saved under type "A" has nothing to cancel.
        If Not TransacObj.DocumentExist(lblDocNo.Text, "A") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The new document cannot be canceled.."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        ' Only a status starting with "N" can be cancelled; any other status stops here.
        If Strings.Left(Me.lblDocStatus.Text, 1) <> "N" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot be cancel the document.") & vbCrLf & CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        ' Compares the stored last-modified stamp with the one shown on the form. A mismatch means
        ' another machine saved the document after it was loaded.
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "A", lblLastModified.Text.Trim) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Can not update the data because they have been updated by the other machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        ' Documents that are exported or fall in a closed period are refused before the
        ' confirmation prompt appears.
        If TransacObj.Get_Export(lblDocNo.Text.Trim, "A") > 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot be cancel the document.") & vbCrLf & CSQ(lblDocNo.Text), "Export status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        If TransacObj.Get_EndPeriod(lblDocNo.Text.Trim, "A") > 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot be cancel the document.") & vbCrLf & CSQ(lblDocNo.Text), "EndPeriod status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to cancel the document ?") & vbCrLf & CSQ(lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Function
        ' Held True for the whole operation so that handlers guarded by IsLoading, such as this
        ' method and btnUpdateStk_Click, do nothing meanwhile.
        IsLoading = True
        Cursor.Current = Cursors.WaitCursor
        Dim ICode As String = ""
        Dim UpdCount As Integer = 0
        If Not NewDocument Then
            If Strings.Left(Me.lblDocStatus.Text, 1) = "N" Then
                TransacObj.BEGIN_TRANS()
                ' When stock was posted ("Yes"), each detail quantity is taken back out of the
                ' warehouse before the header is cancelled. Otherwise only the header is
                ' cancelled.
                If lblUpdateStk.Text = "Yes" Then
                    Try
                        rsTransacDetail = TransacObj.GetTransacDetailByDocNo(Me.lblDocNo.Text, "A")
                        For Each dataR As DataRow In rsTransacDetail.Tables("TransacDetail").Rows
                            ICode = CV.String(dataR("ItemCode"))
                            ' If the warehouse no longer holds enough of an item, for example
                            ' on-hand 5 against a line quantity of 8, the loop stops with
                            ' Cancel_Document still False, so the header is never cancelled.
                            If Stk.Get_StockOnVan(txtWarehouse.Text, CV.String(dataR("ItemCode"))).OnhandQty < CV.Integer(dataR("Qty")) Then
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot cancel the document because the goods are not enough to be returned."), "Over Stock", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                TransacObj.ROLLBACK_TRANS()
                                Cancel_Document = False
                                Exit For
                            End If
                            ' Called with False as the fourth argument where UpdateStock passes
                            ' True, so the two calls move stock in opposite directions.
                            Cancel_Document = Stk.Update_OnhandQty(txtWarehouse.Text, CV.String(dataR("ItemCode")), CV.Integer(dataR("Qty")), False, True)
                            If Not Cancel_Document Then
                                TransacObj.ROLLBACK_TRANS()
                                Cursor.Current = Cursors.Default
                                MessageBox.Show("Update canceled stock  Failed!" & vbCrLf & "ItemCode =" & ICode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Exit For
                            End If
                            UpdCount = UpdCount + 1
                        Next
                        ' The header is cancelled only when every row succeeded. For example, with
                        ' 3 rows and a failure on the second, UpdCount is 1, not 3, so the header
                        ' is left alone. An empty detail table leaves Cancel_Document False, so it
                        ' rolls back.
                        If Cancel_Document And UpdCount = rsTransacDetail.Tables("TransacDetail").Rows.Count Then
                            Cancel_Document = TransacObj.Cancel_Document(Me.lblDocNo.Text, "A")
                        End If
                        Cursor.Current = Cursors.Default
                        If Cancel_Document Then
                            TransacObj.COMMIT_TRANS()
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("This document has been successfully canceled."), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            ' After the commit, the form is reset to a fresh document.
                            Create_NewDoc()
                        Else
                            TransacObj.ROLLBACK_TRANS()
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot cancel the document."), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                    Catch ex As Exception
                        Cancel_Document = False
                        TransacObj.ROLLBACK_TRANS()
                        Cursor.Current = Cursors.Default
                        MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Else
                    ' No stock was posted, so only the header status changes inside the
                    ' transaction.
                    Cancel_Document = TransacObj.Cancel_Document(Me.lblDocNo.Text, "A")
                    Cursor.Current = Cursors.Default
                    If Cancel_Document Then
                        TransacObj.COMMIT_TRANS()
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("This document has been successfully canceled."), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Create_NewDoc()
                    Else
                        TransacObj.ROLLBACK_TRANS()
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot cancel the document."), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End If
        End If
        ' Keeps IsLoading True for one more second before the form becomes responsive again.
        System.Threading.Thread.Sleep(1000)
        IsLoading = False
        Cursor.Current = Cursors.Default

        Return Cancel_Document
    End Function

    Friend Sub View_Report()
        ' Printing reads from the database, so the document must already be saved under the
        ' supplier-receipt reference type.
        If Not TransacObj.DocumentExist(lblDocNo.Text, RefType.Received_Supplier) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please save the data before printing."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        Dim DocTitle As String
        DocTitle = XpCaption1.Text
        Try
            ' Closes any previously loaded layout before another is loaded into the same report
            ' object.
            ReportObj.Report.Close()
            ' A reference document number selects the purchase-order receipt layout, fed by
            ' parameters. Without one, the generic warehouse-receive layout is used, fed by
            ' formula fields with document type "A".
            If txtRefDocNo.TextLength > 0 Then
                ReportObj.Report.Load(Application.StartupPath + "\REPORT_NEW\PurchaseOrder\rptGoodsReceivefromSupplier.rpt")
                ReportObj.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(DocTitle)
                ReportObj.Report.SetParameterValue("strDocNo", lblDocNo.Text)
                ReportObj.Report.SetParameterValue("strRefNo", txtRefDocNo.Text)
                ReportObj.Report.SetParameterValue("strRefInvNo", txtRefInvNo.Text)
            Else
                ReportObj.Report.Load(Application.StartupPath + "\REPORT_NEW\Stock\Warehouse\DocTransac_Warehouse_Receive.rpt")
                ReportObj.Report.DataDefinition.FormulaFields("DocType").Text = CSQ("A")
                ReportObj.Report.DataDefinition.FormulaFields("DocumentTitle").Text = CSQ(XpCaption1.Text)
                ReportObj.Report.DataDefinition.FormulaFields("DocNo").Text = CSQ(lblDocNo.Text)
            End If

            ' The connection is applied after Load, so the newly loaded layout points at the
            ' configured report server and database.
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)

            ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Validates the entry fields in order and focuses the first bad one. Valid input is appended
    ''' to the grid, and the fields are cleared for the next line.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        'add record
        If txtItemCode.Text.Trim = "" OrElse Me.lbItemDesc.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtItemCode.Focus()
        ElseIf txtQty.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtQty.Focus()
        ElseIf CV.Integer(txtQty.Text.Trim) < 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Nagative Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtQty.Focus()
        ElseIf cmbPurchaseVatType.SelectedIndex < 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Purchse Vat Type", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cmbPurchaseVatType.Focus()
        Else
            ' Set before AddItemToDetailGrid runs and not reset in this handler.
            Me.IsAddItem = True

            If AddItemToDetailGrid() Then
                ' Once a line exists, the purchase VAT type is locked so all lines share one VAT
                ' treatment.
                cmbPurchaseVatType.Enabled = False
                SummaryBill()

                txtQty.Text = ""
                Me.lbItemDesc.Text = ""
                txtPrice.Text = ""
                txtItemCode.Text = ""
                ComboUnit.DataSource = Nothing

                Me.lbCurrentStock.Text = ""
                Me.txtPer1.Text = "0.0"
                Me.txtPer2.Text = "0.0"
                Me.txtPer3.Text = "0.0"

                Me.txtTotalAmtDisc.Text = "0.0"
                Me.txtDiscBaht.Text = "0.0"
                Me.txtPrice.Text = ""
                Me.lbAmount.Text = ""
                Me.chbIsFree.Checked = False
                txtPrice.Enabled = (Not chbIsFree.Checked)
                IsModified = True
                ' Clearing _Edit_ItemCode means the next code typed is treated as a new line by
                ' the txtItemCode Enter and Leave handlers.
                _Edit_ItemCode = ""
                Me.gbStockStatus.Enabled = False
                Me.btnUpdateStk.Enabled = False
                ' The next sequence is the row count plus one. For example, 4 rows give 5.
                lblSeq.Text = dgvGoodsReceived.RowCount + 1
                txtItemCode.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Loads the current grid row into the entry fields, then re-checks the product so a cancelled
    ''' or missing item clears the fields instead of being edited.
    ''' </summary>
    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        ' Keeps the handler inert while the button is disabled, for example after stock was
        ' posted.
        If Not btnEditItem.Enabled Then Exit Sub

        ' Assumes the grid has a current cell. The row index is stored in a Short.
        Dim sq As Short = dgvGoodsReceived.CurrentCell.RowIndex
        Dim qty As Integer = 0
        'update
        With dgvGoodsReceived
            lblSeq.Text = (sq + 1).ToString("##0")
            ' Grid column map used throughout: 1 item code, 2 description, 3 free flag, 7
            ' quantity, 8 unit code, 9 pack size (read by UpdateStock), 11 price, 12 amount, 13
            ' total discount.
            txtItemCode.Text = .Rows(sq).Cells(1).Value.ToString()
            lbItemDesc.Text = .Rows(sq).Cells(2).Value.ToString()
            ' The unit list for this item is loaded first, so that the SelectedValue set next can
            ' find the row's unit.
            UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, .Rows(sq).Cells(1).Value.ToString)
            ComboUnit.SelectedValue = .Rows(sq).Cells(8).Value.ToString
            ' tmp_UnitCode and tmp_OldPrice keep the unit and price as they were when the row was
            ' loaded.
            tmp_UnitCode = .Rows(sq).Cells(8).Value.ToString
            chbIsFree.Checked = CV.Boolean(.Rows(sq).Cells(3).Value)
            txtQty.Text = .Rows(sq).Cells(7).Value.ToString
            Me.txtPrice.Text = CV.StringMoney(.Rows(sq).Cells(11).Value.ToString, 2)
            tmp_OldPrice = CV.StringMoney(.Rows(sq).Cells(11).Value.ToString, 2)

            Me.lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, txtItemCode.Text, qty)

            Me.txtPer1.Text = CV.StringMoney(.Rows(sq).Cells("colDiscLevel1").Value, 2)
            Me.txtPer2.Text = CV.StringMoney(.Rows(sq).Cells("colDiscLevel2").Value, 2)
            Me.txtPer3.Text = CV.StringMoney(.Rows(sq).Cells("colDiscLevel3").Value, 2)
            Me.txtDiscBaht.Text = CV.StringMoney(.Rows(sq).Cells("colItemDiscBaht").Value, 2)
            ' The hidden "X" discount columns travel in the Tag properties of txtDiscBaht and
            ' txtPer1, alongside the visible values.
            Me.txtDiscBaht.Tag = CV.StringMoney(.Rows(sq).Cells("colItemDiscBahtX").Value, 2)
            Me.txtPer1.Tag = CV.StringMoney(.Rows(sq).Cells("colItemDiscPerAmtX").Value, 2)


            Me.txtTotalAmtDisc.Text = CV.StringMoney(.Rows(sq).Cells(13).Value.ToString, 2)
            Me.lbAmount.Text = CV.StringMoney(.Rows(sq).Cells(12).Value.ToString, 2)

            txtQty.Focus()
            txtQty.SelectAll()

            ' Marks which item is being edited, so pressing Enter or leaving the code box does not
            ' move lblSeq to a new line number.
            _Edit_ItemCode = txtItemCode.Text.Trim

            Dim Prod As Product.ProductType = Nothing
            Try
                Prod = ProdObj.GetProduct(txtItemCode.Text.Trim)
                If Prod.IsRecord Then
                    ' IsCancel "0" is the only value accepted here. Any other value blanks the
                    ' entry fields and warns that the item is held.
                    If Prod.IsCancel = "0" Then
                        lbItemDesc.Text = Prod.ItemDesc
                        lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, Prod.ItemCode, qty)
                    Else
                        lbItemDesc.Text = ""
                        txtQty.Text = ""
                        txtPrice.Text = ""
                        lbCurrentStock.Text = ""
                        ComboUnit.Text = ""

                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item is invalid or it is hold."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    lbItemDesc.Text = ""
                    txtQty.Text = ""
                    txtPrice.Text = ""
                    lbCurrentStock.Text = ""
                    ComboUnit.Text = ""
                End If
                txtPrice.Enabled = (Not chbIsFree.Checked)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "EditItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' In every outcome the stock-update controls stay disabled. NewRecord False marks
                ' the entry fields as holding an existing row.
                gbStockStatus.Enabled = False
                btnUpdateStk.Enabled = False
                NewRecord = False
            End Try
        End With
    End Sub

    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        Dim sq As Short = dgvGoodsReceived.CurrentCell.RowIndex
        ' The confirmation prompt defaults to No (Button2).
        If MessageBox.Show("ต้องการลบรายการนี้ ? ", "กรุณายืนยัน...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                     MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
        With dgvGoodsReceived
            If .RowCount <> -1 Then
                .Rows.RemoveAt(sq)
                Dim i As Short, val As Short
                ' Renumbers column 0 to 1..n. For example, deleting the second of four rows leaves
                ' numbers 1, 2, 3.
                For i = 0 To .Rows.Count - 1
                    val = i + 1
                    .Rows(i).Cells(0).Value = val
                Next
                IsModified = True

                ' If the deleted row was the one loaded in the entry fields (sq 2 against lblSeq
                ' "3"), entry returns to new-record mode.
                If CV.Integer(sq + 1) = CV.Integer(lblSeq.Text) Then
                    NewRecord = True
                    _Edit_ItemCode = ""
                End If
                gbStockStatus.Enabled = False
                btnUpdateStk.Enabled = False
                lblSeq.Text = dgvGoodsReceived.RowCount + 1
            End If
        End With


    End Sub

    Private Sub btnUpdateStk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateStk.Click
        'check update status
        If IsLoading Then Exit Sub
        ' A blank flag is refused the same way as "Yes", so only an explicit other value allows
        ' posting.
        If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Can not update Stock, Because it has been updated."), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Also checks the stored flag, which catches a posting made from another machine that the
        ' label does not yet show.
        If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "A") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Can not update Stock, Because it has been updated."), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' UpdateStock posts the grid rows against the saved document, so unsaved edits must be
        ' saved first.
        If IsModified Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please save the data."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to update stock?") & vbCrLf & CSQ(lblDocNo.Text), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
        ' One transaction covers every per-item quantity change and the document's update-stock
        ' flag.
        TransacObj.BEGIN_TRANS()
        Try
            If UpdateStock() Then
                TransacObj.COMMIT_TRANS()
                ' After posting, the product entry and the row edit and delete buttons are locked
                ' so posted lines cannot change.
                lblUpdateStk.Text = "Yes"
                gbStockStatus.Enabled = False
                btnUpdateStk.Enabled = False
                gbProduct.Enabled = False
                btnEditItem.Enabled = False
                btnDeleteItem.Enabled = False

                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The stock has been successfully updated."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Refreshes the stored modified stamp so the concurrency check in Cancel_Document
                ' compares against the post-update value.
                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "A")
            Else
                TransacObj.ROLLBACK_TRANS()
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot update the stock data."), "Rollback", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            TransacObj.ROLLBACK_TRANS()
            MessageBox.Show("Can not update stock!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds each grid row's quantity, converted by its pack size, to warehouse stock. The document
    ''' is flagged as updated only if every row succeeded. The caller owns the transaction.
    ''' </summary>
    Private Function UpdateStock() As Boolean
        Dim Stk As New StockOnVan
        Try
            Dim ICode As String
            Dim i As Integer = 0
            Dim UpdCount As Integer = 0
            Dim IQty As Integer
            Dim IPack As Double
            With dgvGoodsReceived
                For i = 0 To .Rows.Count - 1
                    ICode = .Rows(i).Cells(1).Value
                    ' The posted quantity is quantity times pack size. For example, 3 units of
                    ' pack 12 post 36.
                    IQty = CV.Integer(.Rows(i).Cells(7).Value)
                    IPack = CV.Integer(.Rows(i).Cells(9).Value)
                    ' True as the fourth argument here, against False in Cancel_Document.
                    UpdateStock = Stk.Update_OnhandQty(txtWarehouse.Text, ICode, CInt(IQty * IPack), True, True)
                    If Not UpdateStock Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("Update stock failed!" & vbCrLf & "ItemCode =" & ICode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    Else
                        UpdCount = UpdCount + 1
                    End If
                Next
            End With
            ' With an empty grid the loop never runs and UpdateStock stays False, so the caller
            ' rolls back and nothing is flagged.
            If UpdateStock And UpdCount = dgvGoodsReceived.Rows.Count Then UpdateStock = TransacObj.UpdateStock_Document(lblDocNo.Text, "A")
        Catch ex As Exception
            UpdateStock = False
            TransacObj.ROLLBACK_TRANS()
            MessageBox.Show("Can not update stock!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Blocks in-place grid edits once the document's stock has been posted.
    ''' </summary>
    Private Sub DetailGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        If lblUpdateStk.Text = "Yes" Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DetailGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Double-clicking a row is a shortcut to the edit button, honouring its enabled state.
    ''' </summary>
    Private Sub DetailGrid_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (btnEditItem.Enabled) Then
            btnEditItem.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' F2 in the item code box opens the item lookup. Any exception is discarded.
    ''' </summary>
    Private Sub txtItemCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F2
                    btnLookupItem.PerformClick()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter (character 13) looks up the typed code. An empty box just clears the description.
    ''' </summary>
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Try
            If Asc(e.KeyChar) = 13 Then
                If txtItemCode.TextLength > 0 Then
                    ' A code different from the one being edited is treated as a new line, so the
                    ' sequence jumps to row count plus one.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then lblSeq.Text = dgvGoodsReceived.RowCount + 1
                    ' When the lookup fails, focus stays on the code with the text selected for
                    ' retyping.
                    If Not GetProductRecord(txtItemCode.Text) Then
                        txtItemCode.Focus()
                        txtItemCode.SelectAll()
                    End If
                Else
                    lbItemDesc.Text = ""
                    txtItemCode.Focus()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the box runs the same lookup as pressing Enter, so a code is validated however focus
    ''' moves on.
    ''' </summary>
    Private Sub txtItemCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemCode.Leave
        Try
            If txtItemCode.TextLength > 0 Then
                If _Edit_ItemCode <> txtItemCode.Text.Trim Then lblSeq.Text = dgvGoodsReceived.RowCount + 1
                If Not GetProductRecord(txtItemCode.Text) Then
                    txtItemCode.Focus()
                    txtItemCode.SelectAll()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtItemCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtItemCode.TextChanged

    End Sub

    Private Sub ComboUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboUnit.SelectedIndexChanged
    End Sub


End Class
