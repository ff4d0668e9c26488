' Handles the item buttons and document cancellation for a form that returns stock from a van to a
' warehouse. Detail lines live in DetailGrid. Row 0 is the header, and the last row is never
' treated as an item, so an empty document has two rows. Lookup fills the entry fields, Add pushes
' them into the grid, Edit copies a grid row back into the fields, and Delete removes a row and
' renumbers the rest. lblSeq and _Edit_ItemCode are shared by all of these and decide whether the
' entry fields stand for a new line or an existing one. Cancel_Document reverses the stock moves
' in one transaction and then marks the document canceled.
Imports System.Data
Imports System.Threading
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.Win32.Registry
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json


Partial Public Class frmReturnFromVan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the document was canceled and committed. Every early exit before the
    ''' confirmation leaves the default False. The checks run in order: delete permission, document
    ''' saved, status starting with "N", not exported, not closed by end of period.
    ''' </summary>
    Friend Function Cancel_Document() As Boolean
        If IsLoading Then Exit Function
        If rGroupPermission.Deleted <> RecordPermission.Allow Then
            Call LANRERO.Show_MSG_Permission()
            Exit Function
        End If
        Dim Canceled As Boolean = False
        Dim DN As New DocNumber
        Dim SOV As New StockOnVan
        Dim dsStatus As New DataSet
        Dim chkItemCode As String
        Dim chkNumRows As Integer
        Dim DocMode As Integer
        Dim msgstr As String

        If Not TransacObj.DocumentExist(lblDocNo.Text, "2") Then
            msgstr = "The new document cannot be canceled."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Function
        End If
        If Strings.Left(lblDocStatus.Text, 1) <> "N" Then
            msgstr = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr) & vbNewLine & mFunction.CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If
        If TransacObj.Get_Export(lblDocNo.Text.Trim, "2") > 0 Then
            msgstr = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr) & vbNewLine & mFunction.CSQ(lblDocNo.Text), "Export status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If
        If TransacObj.Get_EndPeriod(lblDocNo.Text.Trim, "2") > 0 Then
            msgstr = "Cannot be cancel the document."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr) & vbNewLine & mFunction.CSQ(lblDocNo.Text), "EndPeriod status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If

        msgstr = "Do you want to cancel the document ?"
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr) & vbNewLine & mFunction.CSQ(lblDocNo.Text), "Cancel Document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
            Exit Function
        End If
        ' From here on IsLoading is True, so a second call exits at the first line. IsLoading is
        ' cleared only at label 1.
        IsLoading = True
        Cursor.Current = Cursors.WaitCursor

        chkItemCode = ""
        chkNumRows = 0
        ' If NewDocument is True, or the status check fails here, nothing runs and Canceled stays
        ' False.
        If NewDocument = False Then
            If Strings.Left(lblDocStatus.Text, 1) = "N" Then
                ' All stock reversals and the final Cancel_Document call share this transaction.
                ' Any failure rolls it back so that warehouse and van stay consistent.
                TransacObj.BEGIN_TRANS()
                ' If neither radio button is checked, DocMode stays 0. Both the stock check and
                ' the update branch below then treat it like a damage return.
                If rdoReturnNormal.Checked = True Then
                    DocMode = 1
                ElseIf rdoReturnDamage.Checked = True Then
                    DocMode = -1
                End If

                Try
                    dsStatus = TransacObj.GetTransacDetailByDocNo(lblDocNo.Text, "2")
                    ' When the document did not update stock, there is nothing to reverse and the
                    ' header is canceled directly.
                    If lblUpdateStk.Text = "Yes" Then
                        For Each dr As DataRow In dsStatus.Tables("TransacDetail").Rows
                            chkItemCode = CV.String(dr("ItemCode"))
                            ' The warehouse quantity of the returned stock type must cover the
                            ' row's Qty before anything is reversed. If it does not, the
                            ' transaction is rolled back here and control jumps past the commit
                            ' and rollback below.
                            Dim StockUnit As Integer = 0
                            ' Normal returns are checked against the warehouse on-hand quantity,
                            ' damage returns against the warehouse damage quantity.
                            If DocMode = 1 Then
                                StockUnit = SOV.GetOnhandQty(txtWarehouse.Text, dr("ItemCode"))
                            Else
                                StockUnit = SOV.Get_DamageQty(txtWarehouse.Text, dr("ItemCode"))
                            End If
                            If StockUnit < CV.Integer(dr("Qty")) Then
                                msgstr = "The document cannot be canceled because the stock is not enough to be returned."
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr) & CV.String(dr("ItemCode")) & " ", "Over Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                TransacObj.ROLLBACK_TRANS()
                                Canceled = False
                                ' Jumping to label 1 skips both the commit and the second rollback
                                ' below, because the transaction was already rolled back on the
                                ' line above.
                                GoTo 1
                            End If
                            Select Case DocMode
                                Case 1, -1, 0 'Entry Function is Increase
                                    If DocMode = 1 Then
                                        ' For each row the warehouse is updated first and then the
                                        ' van. The two calls differ only in the third flag, False
                                        ' for the warehouse and True for the van. A failed call
                                        ' rolls back and leaves the loop, so chkNumRows stays
                                        ' below the row count.
                                        Canceled = SOV.Update_OnhandQty(txtWarehouse.Text, dr("ItemCode"), CInt(dr("Qty")), False, True)
                                        If Not Canceled Then
                                            TransacObj.ROLLBACK_TRANS()
                                            Cursor.Current = Cursors.Default
                                            MessageBox.Show("Update canceled stock  Failed!" & vbNewLine & "ItemCode =" & chkItemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Exit For
                                        End If
                                        Canceled = SOV.Update_OnhandQty(lblVanNo.Text, dr("ItemCode"), CInt(dr("Qty")), True, True)
                                        If Not Canceled Then
                                            TransacObj.ROLLBACK_TRANS()
                                            Cursor.Current = Cursors.Default
                                            MessageBox.Show("Update canceled stock  Failed!" & vbNewLine & "ItemCode =" & chkItemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Exit For
                                        End If
                                    Else
                                        Canceled = SOV.Update_DamageQty(txtWarehouse.Text, dr("ItemCode"), CInt(dr("Qty")), False, True)
                                        If Not Canceled Then
                                            TransacObj.ROLLBACK_TRANS()
                                            Cursor.Current = Cursors.Default
                                            MessageBox.Show("Update canceled stock  Failed!" & vbNewLine & "ItemCode =" & chkItemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Exit For
                                        End If
                                        Canceled = SOV.Update_DamageQty(lblVanNo.Text, dr("ItemCode"), CInt(dr("Qty")), True, True)
                                        If Not Canceled Then
                                            TransacObj.ROLLBACK_TRANS()
                                            Cursor.Current = Cursors.Default
                                            MessageBox.Show("Update canceled stock  Failed!" & vbNewLine & "ItemCode =" & chkItemCode, "Canceled Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Exit For
                                        End If
                                    End If
                            End Select
                            ' Counts only rows whose two updates both succeeded. For example, 3
                            ' rows with a failure on the second row leave the count at 1, so the
                            ' header is not canceled.
                            chkNumRows += 1
                        Next
                    Else
                        Canceled = True
                        chkNumRows = dsStatus.Tables("TransacDetail").Rows.Count
                    End If

                    ' The header is canceled only after every row was reversed. With stock updates
                    ' on and an empty detail table, the loop never sets Canceled, so the result is
                    ' a rollback and the "Cannot cancel" message.
                    If (Canceled And chkNumRows = dsStatus.Tables("TransacDetail").Rows.Count) Then
                        Canceled = TransacObj.Cancel_Document(lblDocNo.Text, "2")
                    End If
                    Cursor.Current = Cursors.Default
                    If Canceled Then
                        TransacObj.COMMIT_TRANS()
                        msgstr = "This document has been successfully canceled."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr), "Cancel Document", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' After a successful commit the form is reset to a fresh document.
                        Call Create_NewDoc()
                    Else
                        TransacObj.ROLLBACK_TRANS()
                        msgstr = "Cannot cancel the document."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr), "Roll back", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                Catch ex As Exception
                    Canceled = False
                    TransacObj.ROLLBACK_TRANS()
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(ex.Message, "Cancel_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            End If
        End If
1:
        ' Blocks the UI thread for one second before IsLoading is released and the result is
        ' returned.
        Thread.Sleep(1000)
        IsLoading = False
        Cursor.Current = Cursors.Default
        Return Canceled
    End Function

    ''' <summary>
    ''' Opens the product lookup only after the warehouse, the sales/van pair and a return type are
    ''' all filled in. Each failure moves focus to the field at fault.
    ''' </summary>
    Private Sub btnLookupItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupItem.Click
        Dim msgstr As String

        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            msgstr = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msgstr), "Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtWarehouse.Focus()
            Exit Sub
        End If
        If txtSalesNo.Text = "" OrElse lblSalesDesc.Text = "" OrElse lblVanNo.Text = "" OrElse lblVanDesc.Text = "" Then
            msgstr = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msgstr), "Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSalesNo.Focus()
            Exit Sub
        End If
        If rdoReturnNormal.Checked = False And rdoReturnDamage.Checked = False Then
            msgstr = "Invalid Return Types data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr), LanguageRM.Get_Language("Return Types"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try

            Dim flp As New frmLookupProduct
            flp.Mode = "GoodsReturn"
            ' The dialog is told the van, the salesman and whether the return is of damaged stock,
            ' so it can limit what it offers.
            flp.StockDamage = rdoReturnDamage.Checked
            flp.VanNo = lblVanNo.Text
            flp.SalesNo = txtSalesNo.Text
            flp.Tag = "Product"
            flp.LookupFor = txtItemCode.Text
            If flp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtItemCode.Text = flp.LookupSelected
                If txtItemCode.TextLength > 0 Then
                    ' Choosing a code different from the line being edited turns the entry into a
                    ' new line. Its sequence is the index of the last grid row, for example 4 when
                    ' the grid holds header, 3 items and the last row.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
                    End If
                    ' GetProductRecord decides whether the code is usable. Focus then goes to
                    ' quantity on success, or back to the code on failure.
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
            flp.Dispose()
            flp.Close()
            flp = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnLookupItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Validates the entry fields, adds or updates the grid line, then clears the fields for the
    ''' next entry. Zero is accepted as a quantity; only negative values are rejected.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Dim msgstr As String

        If txtItemCode.Text.Trim = "" OrElse lbItemDesc.Text.Trim = "" Then
            msgstr = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msgstr), "ItemCode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtItemCode.Focus()
            Exit Sub
        End If
        If txtQty.Text.Trim = "" Then
            msgstr = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msgstr), "Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtQty.Focus()
            Exit Sub
        End If
        If CV.Integer(txtQty.Text.Trim) < 0 Then
            msgstr = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msgstr), "Nagative Qty", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtQty.Focus()
            Exit Sub
        End If
        ' The code is upper-cased before AddItemToDetailGrid sees it.
        txtItemCode.Text = txtItemCode.Text.ToString.ToUpper
        If AddItemToDetailGrid() = True Then
            ' Totals are recomputed only when the grid actually changed.
            Call SumVolume()
            txtQty.Text = "" : lbItemDesc.Text = "" : lbPrice.Text = "" : txtItemCode.Text = ""
            ComboUnit.DataSource = Nothing
            lbCurrentStock.Text = "" : lbCurrentVolume.Text = "" : lbItemVolume.Text = ""
            lbCurrentWeight.Text = "" : lbItemWeight.Text = ""
            Enable_Return()
            IsModified = True
            ' Clearing _Edit_ItemCode makes the next lookup count as a new line.
            _Edit_ItemCode = ""
            gbStockStatus.Enabled = False

            ' Points the sequence at the next new line.
            lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
            txtItemCode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the entry fields, then re-reads the product to refresh
    ''' description, unit price, volume, weight and current van stock. Nothing happens when the grid
    ''' has no items or the last row is selected.
    ''' </summary>
    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        If btnEditItem.Enabled = False Then Exit Sub

        Dim row As Short = 0
        Dim OnHandUnit As Integer = 0
        row = DetailGrid.Row
        If DetailGrid.Rows.Count <> 2 AndAlso row <> DetailGrid.Rows.Count - 1 Then

            With DetailGrid
                lblSeq.Text = .Item(row, "ColSeq")
                txtItemCode.Text = .Item(row, "ColItemCode")
                lbItemDesc.Text = .Item(row, "ColDescription")
                UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, .Item(row, "ColItemCode"))
                ComboUnit.SelectedValue = .Item(row, "ColUnitCode")
                txtQty.Text = .Item(row, "ColQty")
                lbPrice.Text = .Item(row, "ColPrice")
                lbCurrentStock.Text = .Item(row, "ColCurrentStock")
                lbCurrentVolume.Text = Format(.Item(row, "ColCurrentStockVolume"), "0.0000")
                lbCurrentWeight.Text = Format(.Item(row, "ColCurrentStockWeight"), "0.0000")
                lbItemVolume.Text = Format(.Item(row, "ColRequisVolume"), "0.0000")
                lbItemWeight.Text = Format(.Item(row, "ColRequisWeight"), "0.0000")

                txtQty.Focus()
                txtQty.SelectAll()
                ' Remembers which code is being edited, so a later lookup of the same code keeps
                ' lblSeq on this line.
                _Edit_ItemCode = txtItemCode.Text.Trim()

            End With


            Dim ProdRec As Product.ProductType = Nothing
            Try
                ProdRec = ProdObj.GetProduct(txtItemCode.Text.Trim)
                If ProdRec.IsRecord = True Then
                    If ProdRec.IsCancel = "0" Then
                        lbItemDesc.Text = ProdRec.ItemDesc
                        ' The price is taken for the unit just restored into ComboUnit, so the
                        ' unit must be set before this call.
                        lbPrice.Text = UnitBO_Obj.GetItemUnitPrice(ComboUnit.SelectedValue, ProdRec.ItemCode)
                        If IsDBNull(ProdRec.Factor4) Then
                            ' A missing volume or weight shows as 0 instead of a formatted value.
                            lbItemVolume.Text = 0
                        Else
                            lbItemVolume.Text = Format(ProdRec.Factor4, "0.0000")
                        End If
                        If IsDBNull(ProdRec.Weight) Then
                            lbItemWeight.Text = 0
                        Else
                            lbItemWeight.Text = Format(ProdRec.Weight, "0.0000")
                        End If

                        ' Current stock is read from the van, from damage stock or on-hand stock
                        ' to match the return type.
                        If rdoReturnDamage.Checked Then
                            lbCurrentStock.Text = StkBO.Get_Damage_TotalUnit(lblVanNo.Text, ProdRec.ItemCode, OnHandUnit)
                        Else
                            lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(lblVanNo.Text, ProdRec.ItemCode, OnHandUnit)
                        End If
                        ' Current volume and weight are the per-unit Factor4 and Weight times
                        ' OnHandUnit as it stands after the stock call. For example, 0.5 per unit
                        ' × 12 units gives 6.
                        lbCurrentVolume.Text = Convert.ToString(ProdRec.Factor4 * OnHandUnit)
                        lbCurrentWeight.Text = Convert.ToString(ProdRec.Weight * OnHandUnit)
                    Else
                        ' An item whose IsCancel is not "0" is rejected: the fields are cleared
                        ' and a warning is shown.
                        lbItemDesc.Text = "" : txtQty.Text = "" : lbPrice.Text = "" : lbCurrentStock.Text = "" : lbCurrentVolume.Text = "" : lbItemVolume.Text = ""
                        lbCurrentWeight.Text = "" : lbItemWeight.Text = ""
                        ComboUnit.Text = ""
                        Dim msgstr As String = "The item is invalid or it is hold."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msgstr), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Else
                    lbItemDesc.Text = "" : txtQty.Text = "" : lbPrice.Text = "" : lbCurrentStock.Text = "" : lbCurrentVolume.Text = "" : lbItemVolume.Text = ""
                    lbCurrentWeight.Text = "" : lbItemWeight.Text = ""
                    ComboUnit.Text = ""
                End If

                IsModified = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "EditItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Whatever the outcome, the stock panel is disabled and the form leaves new-record
                ' mode.
                gbStockStatus.Enabled = False
                NewRecord = False
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Removes the selected item row and renumbers the rows after it. Nothing happens when the grid
    ''' has no items or the last row is selected.
    ''' </summary>
    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        Dim row As Short
        Dim seq As Short
        row = DetailGrid.Row
        If DetailGrid.Rows.Count <> 2 AndAlso row <> DetailGrid.Rows.Count - 1 Then
            With DetailGrid
                .RemoveItem(row)
                For i As Short = row To .Rows.Count - 2
                    seq = .Item(i, "ColSeq") - 1
                    .SetData(i, 0, seq.ToString)
                Next
                IsModified = True
                ' If the deleted row is the line being edited, the form returns to new-record
                ' mode. The grid row index is compared with lblSeq, which relies on each sequence
                ' equalling its row index.
                If CV.Integer(row) = CV.Integer(lblSeq.Text) Then
                    NewRecord = True
                    _Edit_ItemCode = ""
                End If
            End With

            gbStockStatus.Enabled = False
            ' After a delete the entry fields always target a new line at the end. Totals and the
            ' return controls are then refreshed.
            lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
            Call SumVolume()
            IsModified = True

            Enable_Return()
        End If
    End Sub

End Class
