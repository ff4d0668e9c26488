' Backs a goods-return-to-supplier form whose documents are handled under type code "B": it
' cancels a saved document, previews its report, edits the item grid and applies the return to
' warehouse stock. Cancelling and stock updating both open a TransacObj transaction, change stock
' one detail line at a time, then change the document record, and commit only if every line and
' the document step succeeded. Otherwise they roll back. IsLoading blocks re-entry while either
' runs, IsModified forces a save before stock is applied, and lblLastModified is compared with the
' stored value so that changes made on another machine are not overwritten.
Imports System.Math

Partial Public Class frmGoodsReturnSupplier
    Inherits System.Windows.Forms.Form

#Region " DOCUMENT "

    Friend Function Cancel_Document() As Boolean
        Dim result As Boolean
        ' When the form is busy the function leaves at once, so the unassigned result returns
        ' False. Every early Exit Function below also returns False.
        If IsLoading = True Then Exit Function
        If Me.rGroupPermission.Deleted <> RecordPermission.Allow Then
            LANRERO.Show_MSG_Permission()
            Exit Function
        End If
        Dim DocNoObj As New DocNumber

        Dim stock As New StockOnVan
        Dim result_UpdateStk As Boolean
        Dim ds As New DataSet
        Dim itemCode As String = ""
        Dim count_detail As Integer = 0
        Dim msg As String

        ' --- เอกสารที่มีอยู่บน  Database แล้ว
        If TransacObj.DocumentExist(Me.lblDocNo.Text, "B") = False Then
            msg = "The new document cannot be canceled."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        ' ---  Check Document Status
        If Microsoft.VisualBasic.Left(Me.lblDocStatus.Text, 1) <> "N" Then
            msg = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbNewLine + CSQ(Me.lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' ---  Check เอกสารถูกต้องตาม LastModified ไหม
        If TransacObj.HasTransac_Modified(Me.lblDocNo.Text.Trim, "B", Me.lblLastModified.Text.Trim) = True Then
            msg = "Can not update the data because they have been updated by the other machine."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        ' ----- Check Export Status
        If TransacObj.Get_Export(Me.lblDocNo.Text.Trim, "B") > 0 Then
            msg = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbNewLine + CSQ(Me.lblDocNo.Text), "Export status", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        'endperiod
        If TransacObj.Get_EndPeriod(Me.lblDocNo.Text.Trim, "B") > 0 Then
            msg = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbNewLine + CSQ(Me.lblDocNo.Text), "EndPeriod status", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If
        '----------------------------------


        ' Confirm Cancel Document
        msg = "Do you want to cancel the document ?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbNewLine + CSQ(Me.lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Function
        End If

        ' IsLoading is raised before any database work and lowered at the end, so handlers that
        ' test it do nothing while the cancel runs.
        Me.IsLoading = True
        Cursor.Current = Cursors.WaitCursor

        ' The new-document and status checks are repeated here, and nothing changes unless both
        ' still hold.
        If Me.NewDocument = False Then
            If Microsoft.VisualBasic.Left(Me.lblDocStatus.Text, 1) = "N" Then
                TransacObj.BEGIN_TRANS()
                Dim stk_type As Integer
                ' When neither radio button is checked, stk_type stays 0, and the Select below
                ' handles it through the Damage branch.
                If Me.rdoReturnNormal.Checked = True Then
                    stk_type = StockType.Ready_Sell_Normal
                ElseIf Me.rdoReturnDamage.Checked = True Then
                    stk_type = StockType.Damage
                End If
                Dim tmpstock_qty As Integer = 0
                Try

                    ' Quantities for reversing stock come from the stored detail rows, not from
                    ' the grid, so unsaved grid edits do not affect what is reversed.
                    ds = TransacObj.GetTransacDetailByDocNo(Me.lblDocNo.Text, "B")

                    ' Stock is reversed only if this document had already been applied to stock.
                    ' Otherwise the line count is set to match so the cancel can go ahead without
                    ' touching stock.
                    If Me.lblUpdateStk.Text = "Yes" Then
                        For Each row As DataRow In ds.Tables("TransacDetail").Rows
                            itemCode = CV.String(row.Item("ItemCode"))

                            tmpstock_qty = CV.Integer(row.Item("Qty"))
                            Select Case stk_type
                                Case StockType.Ready_Sell_Normal
                                    ' Each line goes back into on-hand or damaged stock, matching
                                    ' the return type, with the quantity passed in the Big unit.
                                    result_UpdateStk = stock.Update_OnhandQty(txtWarehouse.Text, CV.String(row.Item("ItemCode")), tmpstock_qty, Transac_Unit.Big, True)

                                Case StockType.Damage, 0
                                    result_UpdateStk = stock.Update_DamageQty(txtWarehouse.Text, CV.String(row.Item("ItemCode")), tmpstock_qty, Transac_Unit.Big, True)
                            End Select

                            ' The first failed line stops the loop. count_detail then falls short
                            ' of the row count, so the document is not cancelled and the
                            ' transaction is rolled back.
                            If result_UpdateStk = False Then
                                Cursor.Current = Cursors.Default
                                MessageBox.Show("Update canceled stock  Failed!" & vbNewLine & "ItemCode =" & itemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Exit For
                            End If
                            count_detail = count_detail + 1
                        Next

                    Else
                        result_UpdateStk = True
                        count_detail = ds.Tables("TransacDetail").Rows.Count
                    End If


                    ' Both conditions must hold. With "Yes" and a detail table of zero rows,
                    ' result_UpdateStk is never set to True, so result stays False and the
                    ' transaction is rolled back.
                    If result_UpdateStk = True And count_detail = ds.Tables("TransacDetail").Rows.Count Then
                        result = TransacObj.Cancel_Document(Me.lblDocNo.Text, "B")
                    End If

                    Cursor.Current = Cursors.Default
                    If result = True Then
                        TransacObj.COMMIT_TRANS()
                        msg = "Cancel data successfully."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ' After a successful commit the form is reset to a fresh document.
                        Call Create_NewDoc()

                    Else
                        TransacObj.ROLLBACK_TRANS()
                        msg = "Cannot cancel the document."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If

                Catch ex As Exception
                    result = False
                    TransacObj.ROLLBACK_TRANS()
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If

        ' The one-second pause runs on every path that gets past the confirmation, including when
        ' the nested status checks skip the work.
        System.Threading.Thread.Sleep(1000)

        Me.IsLoading = False
        Cursor.Current = Cursors.Default
        Return result
    End Function

#End Region

#Region " REPORT "

    Friend Sub View_Report()
        ' A report can be shown only for a stored document, because the report reads its data from
        ' the database by document number.
        If TransacObj.DocumentExist(Me.lblDocNo.Text, "B") = False Then
            Dim msg As String = "Please save the data before printing."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Try
            ' The previous report is closed before the next one is loaded, so the same ReportObj
            ' can be reused on each preview.
            Me.ReportObj.Report.Close()


            Me.ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Warehouse\DocTransac_Warehouse.rpt")
            ' Formula field values are formula text, so each value is wrapped by CSQ before it is
            ' assigned. DocType and DocNo select the document, and the caption of this form
            ' supplies the title.
            Me.ReportObj.Report.DataDefinition.FormulaFields("DocType").Text = mFunction.CSQ("B")
            Me.ReportObj.Report.DataDefinition.FormulaFields("DocumentTitle").Text = mFunction.CSQ(Me.XpCaption1.Text)
            Me.ReportObj.Report.DataDefinition.FormulaFields("DocNo").Text = mFunction.CSQ(Me.lblDocNo.Text)


            ' The connection is set after the formula fields and just before the preview, using
            ' the report server and database configured in LANRERO.
            Me.ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            Me.ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub


#End Region

#Region " ITEM DETAIL  "

    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Dim msg As String

        ' Both the code and the description must be filled. The description is filled only after a
        ' valid product lookup, so a typed code that was never resolved is rejected.
        If Me.txtItemCode.Text.Trim = "" OrElse Me.lbItemDesc.Text.Trim = "" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Me.txtItemCode.Focus()
            Exit Sub
        End If
        If Me.txtQty.Text.Trim = "" Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Me.txtQty.Focus()
            Exit Sub
        End If

        ' Only negative quantities are refused. A quantity of 0 gets past this check.
        If CV.Integer(Me.txtQty.Text.Trim) < 0 Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Nagative Qty", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Me.txtQty.Focus()
            Exit Sub
        End If

        ' The entry fields are cleared only when the row was actually added to the grid.
        If AddItemToDetailGrid() = True Then
            SumVolume()
            '-----------------> ItemCode
            Me.txtQty.Text = ""
            Me.lbItemDesc.Text = ""
            Me.lbPrice.Text = ""
            Me.txtItemCode.Text = ""
            Me.ComboUnit.DataSource = Nothing
            Me.lbCurrentStock.Text = ""
            Me.lbCurrentVolume.Text = ""
            Me.lbItemVolume.Text = ""
            Me.lbCurrentWeight.Text = ""
            Me.lbItemWeight.Text = ""
            ' Enable_Return is called after every grid change here and in delete.
            Enable_Return()

            Me.IsModified = True
            ' Clearing _Edit_ItemCode ends any edit in progress, so the next entry counts as a new
            ' item.
            _Edit_ItemCode = ""

            Me.gbStockStatus.Enabled = False

            ' The grid holds a header row and a trailing blank row, so Rows.Count - 1 is the next
            ' sequence number. With 3 items, Rows.Count is 5 and lblSeq becomes 4.
            Me.lblSeq.Text = System.Convert.ToString(DetailGrid.Rows.Count - 1)
            Me.txtItemCode.Focus()

        End If
    End Sub

    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        If Me.btnEditItem.Enabled = False Then Exit Sub

        Dim Row As Int16 = DetailGrid.Row
        Dim currentStockByUnit As Integer = 0

        ' Two rows means only the header and the blank row are left, so there is no item to edit.
        ' Selecting the trailing blank row is ignored for the same reason.
        If Me.DetailGrid.Rows.Count = 2 Then Exit Sub
        If Row = DetailGrid.Rows.Count - 1 Then Exit Sub


        With DetailGrid
            ' Row index and sequence number match, because sequence numbers run from 1 down the
            ' item rows.
            Me.lblSeq.Text = .Item(Row, "ColSeq")

            Me.txtItemCode.Text = .Item(Row, "ColItemCode")
            Me.lbItemDesc.Text = .Item(Row, "ColDescription")

            UnitBO_Obj.LoadItemUnitToCombo(Me.ComboUnit, .Item(Row, "ColItemCode"))
            ComboUnit.SelectedValue = .Item(Row, "ColUnitCode")

            ' The unit list is loaded for this item before the stored unit code is selected. The
            ' visible unit name is then set directly from UnitBO_Obj.
            Me.ComboUnit.Text = UnitBO_Obj.Get_UnitName(.Item(Row, "ColUnitCode"), .Item(Row, "ColItemCode"))

            Me.txtQty.Text = .Item(Row, "ColQty")

            Me.lbPrice.Text = .Item(Row, "ColPrice")

            Me.lbCurrentStock.Text = .Item(Row, "ColCurrentStock")
            Me.lbCurrentVolume.Text = Format(.Item(Row, "ColCurrentStockVolume"), "0.0000")
            Me.lbCurrentWeight.Text = Format(.Item(Row, "ColCurrentStockWeight"), "0.0000")

            Me.lbItemVolume.Text = Format(.Item(Row, "ColRequisVolume"), "0.0000")
            Me.lbItemWeight.Text = Format(.Item(Row, "ColRequisWeight"), "0.0000")

            Me.txtQty.Focus()
            Me.txtQty.SelectAll()
            ' Recording the item code marks the entry fields as editing an existing line instead
            ' of adding a new one.
            Me._Edit_ItemCode = Me.txtItemCode.Text.Trim
        End With

        Dim row_product As New Product.ProductType

        Try
            ' ------ product detail ------ 
            row_product = ProdObj.GetProduct(Me.txtItemCode.Text.Trim)

            If row_product.IsRecord = True Then
                If CV.String(row_product.IsCancel) = "0" Then
                    Me.lbItemDesc.Text = row_product.ItemDesc
                    ' Price is taken for the unit selected above, so it follows the unit stored in
                    ' the row.
                    Me.lbPrice.Text = UnitBO_Obj.GetItemUnitPrice(Me.ComboUnit.SelectedValue, row_product.ItemCode)

                    ' Missing volume or weight is shown as 0 instead of failing in Format.
                    If IsDBNull(row_product.Factor4) = True Then
                        Me.lbItemVolume.Text = 0
                    Else
                        Me.lbItemVolume.Text = Format(row_product.Factor4, "0.0000")
                    End If

                    If IsDBNull(row_product.Weight) = True Then
                        Me.lbItemWeight.Text = 0
                    Else
                        Me.lbItemWeight.Text = Format(row_product.Weight, "0.0000")
                    End If


                    ' ------------ stock on van ----------
                    If Me.rdoReturnDamage.Checked = True Then
                        Me.lbCurrentStock.Text = StkBO.Get_Damage_TotalUnit(Me.txtWarehouse.Text, row_product.ItemCode, currentStockByUnit)
                    Else
                        Me.lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(Me.txtWarehouse.Text, row_product.ItemCode, currentStockByUnit)
                    End If

                    ' currentStockByUnit starts at 0 and is handed to the stock lookup. If it is
                    ' still 0 afterwards, current volume and weight show 0. For example, a volume
                    ' of 0.0025 with 40 units shows 0.1.
                    Me.lbCurrentVolume.Text = System.Convert.ToString(row_product.Factor4 * currentStockByUnit)
                    Me.lbCurrentWeight.Text = System.Convert.ToString(row_product.Weight * currentStockByUnit)

                Else
                    ' A cancelled item ("IsCancel" not "0") clears every entry field and warns the
                    ' user. A product that is not found is cleared the same way but without a
                    ' message.
                    Me.lbItemDesc.Text = ""
                    Me.txtQty.Text = ""
                    Me.lbPrice.Text = ""
                    Me.lbCurrentStock.Text = ""
                    Me.lbCurrentVolume.Text = ""
                    Me.lbItemVolume.Text = ""
                    Me.lbCurrentWeight.Text = ""
                    Me.lbItemWeight.Text = ""
                    Me.ComboUnit.Text = ""
                    Dim msg As String
                    msg = "The item is invalid or it is hold."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

                End If
            Else
                Me.lbItemDesc.Text = ""
                Me.txtQty.Text = ""
                Me.lbPrice.Text = ""
                Me.lbCurrentStock.Text = ""
                Me.lbCurrentVolume.Text = ""
                Me.lbItemVolume.Text = ""
                Me.lbCurrentWeight.Text = ""
                Me.lbItemWeight.Text = ""
                Me.ComboUnit.Text = ""

            End If
            Me.IsModified = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "EditItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' ----- Stock Status ----
            Me.gbStockStatus.Enabled = False
            ' NewRecord is set False even when the lookup fails, so the entry stays in edit mode.
            Me.NewRecord = False

        End Try

    End Sub

    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click

        ' The same guards as edit apply: nothing happens with no items or on the trailing blank
        ' row.
        Dim Row As Int16 = DetailGrid.Row
        Dim SeqSub As Int16

        If Me.DetailGrid.Rows.Count = 2 Then Exit Sub
        If Row = DetailGrid.Rows.Count - 1 Then Exit Sub

        With Me.DetailGrid
            .RemoveItem(Row)

            ' Rows below the deleted one move up and have their sequence in column 0 lowered by
            ' one. Deleting sequence 2 of 4 leaves sequences 1, 2, 3.
            For i As Int16 = Row To .Rows.Count - 2
                SeqSub = .Item(i, "ColSeq") - 1
                .SetData(i, 0, SeqSub.ToString)
            Next
        End With
        Me.IsModified = True

        ' If the deleted line is the one open for editing, the entry fields go back to adding a
        ' new item so they don't point at a removed row.
        If CV.Integer(Row) = CV.Integer(Me.lblSeq.Text) Then
            Me.NewRecord = True
            Me._Edit_ItemCode = ""
        End If

        Me.gbStockStatus.Enabled = False

        ' The next sequence number and the volume totals are recalculated for the shortened grid.
        Me.lblSeq.Text = System.Convert.ToString(DetailGrid.Rows.Count - 1)
        SumVolume()

        Enable_Return()

    End Sub

    Private Sub DetailGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.AfterEdit
        With DetailGrid
            ' Stock quantity is the entered quantity times the unit factor, so 3 boxes with a
            ' factor of 12 give 36 stock units. Amount is the quantity times the price rounded to
            ' 2 places: 4 × 12.3456 = 49.3824 shows as 49.38.
            .Item(e.Row, "ColStockQty") = .Item(e.Row, "ColQty") * .Item(e.Row, "ColUnitFactor")
            .Item(e.Row, "ColAmount") = Math.Round(.Item(e.Row, "ColQty") * .Item(e.Row, "ColPrice"), 2)
        End With
    End Sub

    Private Sub btnUpdateStk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateStk.Click

        Dim result As Boolean
        Dim stock As StockOnVan
        Dim Row As Int16
        Dim stk_type As Integer
        Dim msg As String
        If Me.IsLoading = True Then Exit Sub

        ' An empty status label blocks the update just as "Yes" does.
        If Me.lblUpdateStk.Text = "Yes" Or Me.lblUpdateStk.Text = "" Then
            msg = "The stock can not be updated becasue they have been updated already."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' The stored flag is checked as well as the label, so stock is not applied twice when
        ' another machine has already applied it.
        If TransacObj.GetUpdateStockFlag(Me.lblDocNo.Text, "B") = True Then
            msg = "The stock can not be updated becasue they have been updated already."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If


        ' Stock is applied from the grid while the document is flagged in the database, so unsaved
        ' edits would let the two disagree. A save is required first.
        If Me.IsModified = True Then
            msg = "Please save the data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Check_Over_Stock returning True aborts the update before anything is changed.
        If Check_Over_Stock() = True Then
            Exit Sub
        End If

        msg = "Do you want to update stock?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) + vbNewLine + CSQ(Me.lblDocNo.Text), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

        stock = New StockOnVan()
        ' The transaction opens before the first stock change, so a failure part way through can
        ' undo the lines already applied.
        TransacObj.BEGIN_TRANS()
        Me.IsLoading = True
        Me.btnUpdateStk.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        ' As in Cancel_Document, when neither radio button is checked stk_type stays 0 and the
        ' Damage branch is used.
        If Me.rdoReturnNormal.Checked = True Then
            stk_type = StockType.Ready_Sell_Normal
        ElseIf Me.rdoReturnDamage.Checked = True Then
            stk_type = StockType.Damage
        End If

        Dim qty As Integer = 0
        Dim itemCode As String = ""
        Dim count_row As Integer = 0
        Try


            With Me.DetailGrid

                ' The loop covers only the item rows, skipping header row 0 and the trailing blank
                ' row.
                For Row = 1 To .Rows.Count - 2

                    ' ColStockQty, the quantity already converted by the unit factor in AfterEdit,
                    ' is what goes to stock, not ColQty.
                    qty = .Item(Row, "ColStockQty")
                    itemCode = .Item(Row, "ColItemCode")

                    Select Case stk_type
                        Case StockType.Ready_Sell_Normal
                            result = stock.Update_OnhandQty(txtWarehouse.Text, .Item(Row, "ColItemCode"), qty, False, True)

                        Case StockType.Damage, 0
                            result = stock.Update_DamageQty(txtWarehouse.Text, .Item(Row, "ColItemCode"), qty, False, True)
                    End Select
                    ' The first failure stops the loop, leaving count_row short of the item count
                    ' so the document flag is not set.
                    If result = False Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("Update stock failed!" & vbNewLine & "ItemCode =" & itemCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    Else
                        count_row = count_row + 1
                    End If
                Next

            End With

            ' With no item rows the loop never runs, result stays False and the transaction is
            ' rolled back.
            If result = True And count_row = DetailGrid.Rows.Count - 2 Then
                result = TransacObj.UpdateStock_Document(Me.lblDocNo.Text, "B")
            End If


            Cursor.Current = Cursors.Default

            If result = True Then
                TransacObj.COMMIT_TRANS()
                ' After a commit the status label and the disabled controls lock the document
                ' against further item changes, and BeforeEdit refuses grid edits from then on.
                Me.lblUpdateStk.Text = "Yes"
                Me.gbStockStatus.Enabled = False
                Me.btnUpdateStk.Enabled = False
                Me.gbProduct.Enabled = False
                Me.btnEditItem.Enabled = False
                Me.btnDeleteItem.Enabled = False

                msg = "The stock has been successfully updated."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The stored modification stamp is read back, so this form's own update does not
                ' later trip the other-machine check in Cancel_Document.
                Me.lblLastModified.Text = TransacObj.GetTransac_Modified(Me.lblDocNo.Text, "B")
            Else
                TransacObj.ROLLBACK_TRANS()
                msg = "Cannot update the stock data."

                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Rollback", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            ' Any exception undoes every stock line applied so far.
            TransacObj.ROLLBACK_TRANS()
            Cursor.Current = Cursors.Default
            MessageBox.Show("Can not update stock!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.IsLoading = False
            ' The button is enabled again only when stock was not applied, so a failed attempt can
            ' be retried.
            If Me.lblUpdateStk.Text <> "Yes" Then Me.btnUpdateStk.Enabled = True
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub DetailGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.BeforeEdit
        ' Once stock has been applied, in-grid edits are cancelled before they start, so stock
        ' quantities cannot change afterwards.
        If Me.lblUpdateStk.Text = "Yes" Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DetailGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.Click

    End Sub

    Private Sub DetailGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.DoubleClick
        ' A double-click opens the row for editing only while the edit button is enabled, which is
        ' never the case once stock is applied.
        If Me.btnEditItem.Enabled = True Then
            Me.btnEditItem.PerformClick()
        End If
    End Sub


#End Region

#Region " Designer "

#End Region

End Class
