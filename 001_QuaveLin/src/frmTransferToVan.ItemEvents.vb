' Handles the item-editing, stock-posting, approval and printing events of the form that transfers
' goods from a warehouse to a van. The detail grid holds one item per row, from row 1 through
' Rows.Count - 2. The editor controls above it are filled either from a grid row or from a typed
' item code, and lblSeq keeps the grid row they refer to. IsModified, NewRecord, _Edit_ItemCode
' and lblUpdateStk are shared by the handlers and decide what each one may do. Posting stock needs
' an approved, saved document: approval turns on btnUpdateStk, and a successful update sets
' lblUpdateStk to "Yes", which then blocks grid edits and a second update.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math
Partial Public Class frmTransferToVan
    Inherits System.Windows.Forms.Form

#Region " Item"

    Private Sub btnEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditItem.Click
        ' Handlers exit while IsLoading is set, so events raised as the form fills its controls do
        ' nothing.
        If IsLoading Then Exit Sub

        ' Double-clicking the grid also routes here, so the Enabled check keeps editing blocked
        ' after the stock has been posted and the button is disabled.
        If btnEditItem.Enabled = False Then Exit Sub
        Dim i As Short
        Dim Vol As Integer = 0
        i = DetailGrid.Row
        ' Only rows 1 through Rows.Count - 2 hold items. A count of 2 means there are no items,
        ' and the last row is never loaded into the editor.
        If (DetailGrid.Rows.Count <> 2) AndAlso (i <> DetailGrid.Rows.Count - 1) Then
            With DetailGrid
                'BEGIN SHOW DATA TO CONTROLS
                lblSeq.Text = CStr(.Item(i, "ColSeq"))
                txtItemCode.Text = CStr(.Item(i, "ColItemCode"))
                lbItemDesc.Text = CStr(.Item(i, "ColDescription"))

                ' The unit list for this item must be loaded before SelectedValue is set, or the
                ' unit saved in the row could not be selected.
                UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, CStr(.Item(i, "ColItemCode")))
                ComboUnit.SelectedValue = .Item(i, "ColUnitCode")
                txtQty.Text = CStr(.Item(i, "ColQty"))
                lbPrice.Text = CStr(.Item(i, "ColPrice"))

                ' These labels first show the values stored in the grid row. The product lookup
                ' below then replaces most of them with fresh values.
                lblWHStock.Text = .Item(i, "ColWHStock")
                lblRequestAll.Text = .Item(i, "ColRequestAll")
                lblRequestQty.Text = .Item(i, "ColRequestQty")
                lblCoverageDay.Text = .Item(i, "ColCoverage")
                lblCurrentStock.Text = .Item(i, "ColCurrentStock")
                lbCurrentVolume.Text = Format(.Item(i, "ColCurrentStockVolume"), "0.0000")
                lbCurrentWeight.Text = Format(.Item(i, "ColCurrentStockWeight"), "0.0000")

                lbItemVolume.Text = Format(.Item(i, "ColRequisVolume"), "0.0000")
                lbItemWeight.Text = Format(.Item(i, "ColRequisWeight"), "0.0000")

                txtQty.Focus()
                txtQty.SelectAll()

                'END SHOW DATA TO CONTROLS
                _Edit_ItemCode = txtItemCode.Text.Trim
            End With

            ' Reloads the product so that the description, price, volume, weight and stock figures
            ' reflect current data, not what was saved in the row.
            Dim objInf As Product.ProductType = Nothing
            Try
                objInf = ProdObj.GetProduct(txtItemCode.Text.Trim)
                If objInf.IsRecord Then
                    ' IsCancel is compared as text. Anything other than "0" shows the item as
                    ' invalid or held and clears the editor.
                    If CStr(objInf.IsCancel) = "0" Then

                        lbItemDesc.Text = objInf.ItemDesc
                        lbPrice.Text = UnitBO_Obj.GetItemUnitPrice(CStr(ComboUnit.SelectedValue), objInf.ItemCode)

                        ' A missing volume or weight is shown as 0 rather than as an error from
                        ' Format.
                        If IsDBNull(objInf.Factor4) Then
                            lbItemVolume.Text = 0
                        Else
                            lbItemVolume.Text = Format(objInf.Factor4, "0.0000")
                        End If
                        If IsDBNull(objInf.Weight) Then
                            lbItemWeight.Text = 0
                        Else
                            lbItemWeight.Text = Format(objInf.Weight, "0.0000")
                        End If

                        ' Vol is used by both GetOnhandTotalUnit calls. The volume and weight
                        ' products below use whatever value it holds after the van call, before
                        ' the warehouse call.
                        lblCurrentStock.Text = StkBO.GetOnhandTotalUnit(lblVanNo.Text, objInf.ItemCode, Vol)
                        lbCurrentVolume.Text = Convert.ToString(objInf.Factor4 * Vol)
                        lbCurrentWeight.Text = Convert.ToString(objInf.Weight * Vol)

                        lblWHStock.Text = StkBO.GetOnhandTotalUnit(Me.txtWarehouse.Text, objInf.ItemCode, Vol)
                        lblRequestAll.Text = Request_All(Me.txtWarehouse.Text, objInf.ItemCode)
                        ' Coverage is calculated for the van with the selected unit and the
                        ' quantity now in txtQty. CV.Integer converts that text before the call.
                        lblCoverageDay.Text = Coverage_Day(3, Me.lblVanNo.Text, objInf.ItemCode, ComboUnit.SelectedValue.ToString, CV.Integer(Me.txtQty.Text))

                    Else
                        Me.lbItemDesc.Text = ""
                        txtQty.Text = ""
                        lbPrice.Text = ""

                        lblCurrentStock.Text = ""
                        lbCurrentVolume.Text = ""
                        lbItemVolume.Text = ""
                        lbCurrentWeight.Text = ""
                        lbItemWeight.Text = ""

                        ComboUnit.Text = ""
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item is invalid or it is hold."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    Me.lbItemDesc.Text = ""
                    txtQty.Text = ""
                    lbPrice.Text = ""
                    Me.lblCurrentStock.Text = ""
                    Me.lbCurrentVolume.Text = ""
                    lbItemVolume.Text = ""
                    Me.lbCurrentWeight.Text = ""
                    lbItemWeight.Text = ""
                    ComboUnit.Text = ""
                End If

                ' The form is marked modified even when the item proves invalid, so btnUpdateStk
                ' will demand a save first.
                IsModified = True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "EditItem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs whether or not the lookup failed. The form leaves new-record mode, so a
                ' later save is applied to the row being edited.
                gbStockStatus.Enabled = False
                NewRecord = False
            End Try
        ElseIf (i = DetailGrid.Rows.Count - 1) OrElse (DetailGrid.Rows.Count = 2) Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected item row and renumbers the rows after it, so sequence numbers stay
    ''' equal to row positions.
    ''' </summary>
    Private Sub btnDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteItem.Click
        If IsLoading Then Exit Sub
        Dim i, j As Short
        i = DetailGrid.Row
        ' Uses the same row test as editing: no delete when the grid has no items or when the last
        ' row is selected.
        If (DetailGrid.Rows.Count <> 2) AndAlso (i <> DetailGrid.Rows.Count - 1) Then
            With DetailGrid
                .RemoveItem(i)
                ' After RemoveItem, each later row moves up one place, so its sequence is reduced
                ' by one. Example: with items 1 to 4, deleting row 2 leaves the old 3 and 4 in
                ' rows 2 and 3, now numbered 2 and 3.
                For j = i To .Rows.Count - 2
                    Dim tmpSeq As Short
                    tmpSeq = .Item(j, "ColSeq") - 1
                    ' The new number is written to column 0, while the old one was read from
                    ' "ColSeq".
                    .SetData(j, 0, tmpSeq.ToString)
                Next

                IsModified = True

                ' If the deleted row is the one loaded in the editor, the editor switches to
                ' new-record mode and forgets the edited code, so a save cannot target a row that
                ' no longer exists.
                If (CV.Integer(i) = CV.Integer(Me.lblSeq.Text)) Then
                    NewRecord = True
                    _Edit_ItemCode = ""
                End If
            End With

            gbStockStatus.Enabled = False
            IsModified = True
            ' Points the editor at the next free position. Example: with three items left,
            ' Rows.Count is 5 and lblSeq becomes 4.
            lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)

            ' Totals must be recalculated because the removed row's volume and weight no longer
            ' count.
            SumVolume()
        End If
    End Sub

#End Region

#Region " Buttons "
    ''' <summary>
    ''' Posts the document's quantities to stock after a chain of checks. Each failed check shows a
    ''' message and exits before any stock is changed.
    ''' </summary>
    Private Sub btnUpdateStk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateStk.Click
        If IsLoading Then Exit Sub

        ' An empty flag is refused as well as "Yes". Only a flag that was loaded and is not "Yes"
        ' gets past this check.
        If Me.lblUpdateStk.Text = "Yes" Or Me.lblUpdateStk.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The stock can not be updated becasue they have been updated already."), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Checks the stored flag too, so a document already posted from elsewhere is not posted
        ' again even when the label is stale.
        If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "1") Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The stock can not be updated becasue they have been updated already."), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Dim CVolume As Double = 0
        Dim CWeight As Double = 0
        Get_OnVan_Volume(Me.lblVanNo.Text, CVolume, CWeight)

        ' The van's capacity in lblVolume must cover what is already on the van plus this
        ' requisition's total volume. Example: capacity 10, on van 6.5, requisition 4 gives 10 <
        ' 10.5, so the update is refused.
        If CV.Double(Me.lblVolume.Text) < CVolume + CV.Double(Me.lbTotalRequisVolume.Text) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Can not save, because the volumn is over.!!!"), "OverVolume", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' Check_Over_Stock reads the saved detail rows, so unsaved grid changes must be saved
        ' before the check and the posting agree with the screen.
        If Me.IsModified Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Please save the data."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If Me.Check_Over_Stock = True Then
            Exit Sub
        End If

        ' Any answer other than No goes ahead.
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to update stock?"), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) <> DialogResult.No Then
            Dim StkObj As New StockOnVan
            Dim Qty As Integer = 0
            Dim j As Short
            ' The stock changes and the document flag share one transaction. Any failure rolls all
            ' of them back, so stock is not changed without the flag being set.
            TransacObj.BEGIN_TRANS()
            Try

                With DetailGrid
                    For j = 1 To .Rows.Count - 2

                        ' ColStockQty is the quantity in base units, computed in AfterEdit as Qty
                        ' × UnitFactor, so a mix of units posts correctly.
                        Qty = CV.Integer(.Item(j, "ColStockQty"))
                        ' Each item is posted twice, first for the warehouse and then for the van,
                        ' with only the fourth argument different.
                        StkObj.Update_OnhandQty(txtWarehouse.Text, .Item(j, "ColItemCode"), Qty, False, True)
                        StkObj.Update_OnhandQty(lblVanNo.Text, .Item(j, "ColItemCode"), Qty, True, True)
                    Next
                End With

                TransacObj.UpdateStock_Document(lblDocNo.Text, "1")

                TransacObj.COMMIT_TRANS()

                ' Once posting succeeds, the item buttons are disabled and grid editing is blocked
                ' through BeforeEdit.
                Me.lblUpdateStk.Text = "Yes"

                Me.btnUpdateStk.Enabled = False
                Me.btnAddItem.Enabled = False
                Me.btnEditItem.Enabled = False
                Me.btnDeleteItem.Enabled = False

                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The stock has been successfully updated."), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)


            Catch ex As Exception
                TransacObj.ROLLBACK_TRANS()
                MessageBox.Show("Can not update stock!" + ControlChars.NewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Approves a saved document. Only a successful approval turns on stock posting.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If IsLoading Then Exit Sub
        ' "New Document" is the label shown before a document has been saved, so it cannot be
        ' approved.
        If lblDocNo.Text.Trim = "" OrElse lblDocNo.Text = "New Document" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Try
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to approve the data?") + vbCrLf + mFunction.CSQ(lblDocNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If

            If TransacObj.Approved_Document(Me.lblDocNo.Text, "1") Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Tha data have been successfully approved."), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                gbStockStatus.Enabled = True
                btnUpdateStk.Enabled = True
                btnApproved.Enabled = False
                btnApproved.Visible = False

            End If
            ' The last-modified time is refreshed even when Approved_Document returns False.
            lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "1")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " DetailGrid "
    Private Sub DetailGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.AfterEdit
        With DetailGrid

            ' Keeps the derived columns in step with any grid edit. Example: Qty 3 of a unit with
            ' factor 12 gives StockQty 36, and Qty 4 at price 2.5 gives Amount 10.00.
            .Item(e.Row, "ColStockQty") = .Item(e.Row, "ColQty") * .Item(e.Row, "ColUnitFactor")
            .Item(e.Row, "ColAmount") = System.Math.Round(.Item(e.Row, "ColQty") * .Item(e.Row, "ColPrice"), 2)

        End With
    End Sub

    Private Sub DetailGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.BeforeEdit
        ' Once stock has been posted, grid cells can no longer be edited, so the grid stays in
        ' step with what was posted.
        If Me.lblUpdateStk.Text = "Yes" Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DetailGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.Click
    End Sub

    Private Sub DetailGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.DoubleClick
        If btnEditItem.Enabled Then
            btnEditItem.PerformClick()
        End If
    End Sub
#End Region

#Region " Push Button "
    ''' <summary>
    ''' Previews the request document referenced by txtRefDocNo. Nothing happens while that field is
    ''' empty.
    ''' </summary>
    Private Sub btnPrintRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintRequest.Click
        If IsLoading Then Exit Sub
        If txtRefDocNo.Text = "" Then Exit Sub
        Try
            ' Closes the previous report first, so the shared ReportObj loads a fresh definition
            ' each time.
            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath & "\Report\ProductRequest.rpt")
            ReportObj.Report.DataDefinition.FormulaFields("FromDocNo").Text = mFunction.CSQ(txtRefDocNo.Text)
            ' The connection is set after loading and setting formulas, before the preview.
            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPrintRequest", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the referenced request as cancelled with status "C" after a confirmation. The result
    ''' message depends on what Update_RequestStatus returns.
    ''' </summary>
    Private Sub btnCancelRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelRequest.Click
        If IsLoading Then Exit Sub
        If txtRefDocNo.Text.Trim = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "RefDocNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtRefDocNo.Focus()
            Exit Sub
        End If

        Try
            If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Do you want to cancel the document ?") + vbCrLf + mFunction.CSQ(txtRefDocNo.Text), "Cancel Request", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If
            Dim myObj As New Request
            If myObj.Update_RequestStatus(txtRefDocNo.Text, "C") Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("This document has been successfully canceled."), "Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot cancel the document."), "Result", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnCancelRequest", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " txtQty & cbo UnitCodeType"
    ''' <summary>
    ''' Recalculates coverage days as the quantity is typed. Errors are ignored, so non-numeric text
    ''' or no selected unit (a Nothing SelectedValue throws on ToString) leaves the last value
    ''' shown.
    ''' </summary>
    Private Sub txtQty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.TextChanged
        If Me.LoadedForm = False Then Exit Sub
        Try
            Me.lblCoverageDay.Text = Coverage_Day(3, Me.lblVanNo.Text, Me.txtItemCode.Text, ComboUnit.SelectedValue.ToString, CV.Integer(Me.txtQty.Text))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same recalculation as txtQty_TextChanged, run when the unit changes, because coverage
    ''' depends on both.
    ''' </summary>
    Private Sub ComboUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboUnit.SelectedIndexChanged
        If Me.LoadedForm = False Then Exit Sub
        Try
            Me.lblCoverageDay.Text = Coverage_Day(3, Me.lblVanNo.Text, Me.txtItemCode.Text, ComboUnit.SelectedValue.ToString, CV.Integer(Me.txtQty.Text))
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns True when stock posting must not go ahead: when any saved detail line asks for more
    ''' than its source van holds, or when the check itself fails.
    ''' </summary>
    Private Function Check_Over_Stock() As Boolean
        Check_Over_Stock = False

        Dim stockObj As New StockOnVan
        Dim OnHandQty As Integer = 0
        Dim Qty As Integer = 0
        Dim DS As New DataSet
        Dim ItemCode As String = ""

        Try
            ' Uses the detail rows stored in the database, not the grid, which is why btnUpdateStk
            ' requires a save first.
            TransacObj.Select_Detail_Check_Stock(DS, Me.lblDocNo.Text, "1")
            With DS.Tables("TransacDetail")
                For Each R As DataRow In .Rows
                    Qty = CV.Integer(R("Qty"))
                    ' On-hand stock is read for each row's FromVanNo, so rows with different
                    ' sources are each checked against their own location.
                    OnHandQty = stockObj.GetOnhandQty(CV.String(R("FromVanNo")), CV.String(R("ItemCode")))

                    If Qty > OnHandQty Then
                        Check_Over_Stock = True
                        ' Every failing item is collected so that one message can list them all.
                        ItemCode += CV.String(R("ItemCode"))
                        ItemCode += ","
                    End If
                Next


                If Not ItemCode = "" Then
                    ' Drops the trailing comma. Example: "A01,B02," becomes "A01,B02".
                    ItemCode = ItemCode.Substring(0, ItemCode.Length - 1)
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Transfer to Van Over Stock.") + vbCrLf + ItemCode, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            End With
        Catch ex As Exception
            ' An error counts as over stock, so a failed check never lets posting through.
            Check_Over_Stock = True
            MessageBox.Show(ex.Message, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#Region " Report "
    ''' <summary>
    ''' Previews the transfer document. The document must already exist under the to-van transaction
    ''' type, so unsaved changes are never printed.
    ''' </summary>
    Friend Sub View_Report()
        If Not Me.TransacObj.DocumentExist(Me.lblDocNo.Text, DocNumber.TransactionType.ToVanType) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Please save the data before printing."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try

            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Van\DocTransac.rpt")
            ' The formula fields are set as text through mFunction.CSQ. DocType "1" matches the
            ' type code the other document calls in this form use.
            ReportObj.Report.DataDefinition.FormulaFields("DocType").Text = mFunction.CSQ("1")
            ReportObj.Report.DataDefinition.FormulaFields("DocumentTitle").Text = mFunction.CSQ(XpCaption1.Text)
            ReportObj.Report.DataDefinition.FormulaFields("DocNo").Text = mFunction.CSQ(Me.lblDocNo.Text)
            ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = mFunction.CSQ(Me.txtSalesNo.Text)

            ReportObj.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)

            ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The cursor is restored in Finally, so an error does not leave the wait cursor
            ' showing.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Asks for confirmation and then changes the saved document's status from D to N. Nothing
    ''' happens for a document that has not been saved.
    ''' </summary>
    Private Sub btnChangeStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeStatus.Click
        If IsLoading Then Exit Sub
        If Me.NewDocument Then Exit Sub
        If MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Do you want to change the stock quantity ?"), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.No Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Try
            ' The label and button change only when the status change reports success, so a failed
            ' call leaves the button available to retry.
            If TransacObj.ChangeStatus_D_to_N(Me.lblDocNo.Text.Trim, "1") Then
                Me.lblDocStatus.Text = DataModule.ShowDocStatusDesc("N"c)
                btnChangeStatus.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnChangeStatus")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' F2 in the item code box opens the item lookup, as if btnLookupItem were pressed.
    ''' </summary>
    Private Sub txtItemCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.F2
                    btnLookupItem.PerformClick()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress

        Try
            ' Key code 13 is Enter, which submits the typed item code.
            If Asc(e.KeyChar) = 13 Then
                If txtItemCode.TextLength > 0 Then
                    ' A code different from the one being edited is a new line, so lblSeq moves to
                    ' the next free row position.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
                    End If
                    ' When the product cannot be loaded, focus returns to the code with its text
                    ' selected so it can be retyped.
                    If GetProductRecord(txtItemCode.Text) = False Then
                        txtItemCode.Focus()
                        txtItemCode.SelectAll()
                    End If
                Else
                    ' An empty code clears the description and keeps focus in the box.
                    lbItemDesc.Text = ""
                    txtItemCode.Focus()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtItemCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged

    End Sub

End Class
