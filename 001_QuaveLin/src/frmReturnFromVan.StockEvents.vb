' Handles the stock side of the return-from-van document: approving it, checking it against van
' stock, posting its quantities, printing it, and filling its detail grid by hand or from all
' stock on the van. Approval enables the stock update button. The update then re-checks the
' document's flags, saved state and van quantities before applying each grid row to the warehouse
' and the van inside one transaction opened through TransacObj. The return-type radio buttons
' choose between on-hand and damage quantities in the over-stock check, the all-product fill and
' the posting itself. IsLoading makes the approve and update buttons ignore clicks while a posting
' runs, and lblUpdateStk holding "Yes" locks the grid after a successful posting.
Imports Microsoft.Win32
Imports System.Data.SqlClient

Partial Public Class frmReturnFromVan
    Inherits System.Windows.Forms.Form

#Region "Variable"

#End Region

#Region "Event"

    ''' <summary>
    ''' Posts the document's stock once. Each guard below exits with its own message, and only after
    ''' all of them pass and the user confirms does it open a transaction and apply every grid row.
    ''' </summary>
    Private Sub btnUpdateStk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateStk.Click
        If Not IsLoading Then
            ' An empty lblUpdateStk is treated the same as "Yes", so posting goes ahead only when
            ' the label holds some other value.
            If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
                Dim msg As String = "The stock can not be updated becasue they have been updated already."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' A second check against the stored flag for this document number and type "2", which
            ' catches a posting that the label does not show.
            If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "2") Then
                Dim msg As String = "Can not update stock, becasue it has been updated already."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "UpdateStk", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' Saving is demanded first because the over-stock check below reads the detail by
            ' document number rather than from the grid.
            If IsModified Then
                Dim msg As String = "Please save the data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If


            ' When Check_Over_Stock returns True it has already shown its own message, so this
            ' path ends without another one.
            If Not Check_Over_Stock() Then
                Dim msg As String = "Do you want to update stock?"
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                Dim stockObj As New StockOnVan
                Dim DocType As Integer
                ' The transaction opened here ends in COMMIT_TRANS or ROLLBACK_TRANS below, and
                ' the Catch block also rolls it back.
                TransacObj.BEGIN_TRANS()
                ' While IsLoading is set, clicks on this button and on btnApproved do nothing; the
                ' Finally block clears it.
                IsLoading = True
                btnUpdateStk.Enabled = False
                Cursor.Current = Cursors.WaitCursor
                ' DocType picks the quantity kind: 1 for on-hand and -1 for damage. With neither
                ' radio checked it stays 0, which the Select below sends to the damage branch.
                If rdoReturnNormal.Checked Then
                    DocType = 1
                ElseIf rdoReturnDamage.Checked Then
                    DocType = -1
                Else

                End If

                Dim Qty, CountRec As Integer
                Dim ItemCode As String = ""
                Dim Complete As Boolean = False
                CountRec = 0
                Try

                    ' Rows 1 through Count - 2 are posted, skipping row 0 and the final row, so a
                    ' grid of 5 rows posts rows 1 to 3. With no such rows the loop does not run,
                    ' Complete stays False and the transaction is rolled back.
                    For iRow As Int16 = 1 To DetailGrid.Rows.Count - 2
                        ' ColStockQty holds the quantity in stock units, as computed in
                        ' DetailGrid_AfterEdit or Return_AllProduct.
                        Qty = DetailGrid.Item(iRow, "ColStockQty")
                        ItemCode = DetailGrid.Item(iRow, "ColItemCode")

                        Select Case DocType
                            Case -1, 0
                                ' Each row changes two locations: the warehouse with True and the
                                ' van with False as the fourth argument. Any failure stops the
                                ' loop with Complete False, so the whole posting is rolled back.
                                Complete = stockObj.Update_DamageQty(txtWarehouse.Text, DetailGrid.Item(iRow, "ColItemCode"), Qty, True, True)
                                If Not Complete Then
                                    Cursor.Current = Cursors.Default
                                    MessageBox.Show("Update stock failed!" & vbCrLf & "ItemCode =" & ItemCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit For
                                End If

                                Complete = stockObj.Update_DamageQty(lblVanNo.Text, DetailGrid.Item(iRow, "ColItemCode"), Qty, False, True)
                                If Not Complete Then
                                    Cursor.Current = Cursors.Default
                                    MessageBox.Show("Update stock failed!" & vbCrLf & "ItemCode =" & ItemCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit For
                                End If

                            Case 1
                                Complete = stockObj.Update_OnhandQty(txtWarehouse.Text, DetailGrid.Item(iRow, "ColItemCode"), Qty, True, True)
                                If Not Complete Then
                                    Cursor.Current = Cursors.Default
                                    MessageBox.Show("Update stock failed!" & vbCrLf & "ItemCode =" & ItemCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit For
                                End If

                                Complete = stockObj.Update_OnhandQty(lblVanNo.Text, DetailGrid.Item(iRow, "ColItemCode"), Qty, False, True)
                                If Not Complete Then
                                    Cursor.Current = Cursors.Default
                                    MessageBox.Show("Update stock failed!" & vbCrLf & "ItemCode =" & ItemCode, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit For
                                End If
                        End Select

                        ' CountRec grows only for rows that passed both updates, so it equals
                        ' Count - 2 only when every row was posted.
                        CountRec = CountRec + 1
                    Next

                    ' The document is marked as stock-updated only when every row succeeded. It is
                    ' exported only when it was filled by the all-product option.
                    If Complete And CountRec = DetailGrid.Rows.Count - 2 Then
                        Complete = TransacObj.UpdateStock_Document(lblDocNo.Text, "2")
                    End If

                    If Complete And chbAllProduct.Checked Then
                        Complete = TransacObj.Export_Document(lblDocNo.Text, "2")
                    End If

                    Cursor.Current = Cursors.Default
                    If Complete Then
                        ' After the commit the label becomes "Yes". The Finally block and
                        ' DetailGrid_BeforeEdit use that value to keep the button disabled and the
                        ' grid read-only.
                        TransacObj.COMMIT_TRANS()
                        lblUpdateStk.Text = "Yes"
                        Me.btnUpdateStk.Enabled = False
                        Me.btnAddItem.Enabled = False
                        Me.btnEditItem.Enabled = False
                        Me.btnDeleteItem.Enabled = False
                        msg = "The stock has been successfully updated."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Else
                        TransacObj.ROLLBACK_TRANS()
                        msg = "Cannot update the stock data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Rollback", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End If

                Catch ex As Exception
                    TransacObj.ROLLBACK_TRANS()
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("Can not update stock!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    IsLoading = False
                    ' The button is re-enabled only when the posting did not complete, so the user
                    ' can retry.
                    btnUpdateStk.Enabled = (lblUpdateStk.Text <> "Yes")
                    Cursor.Current = Cursors.Default
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Approves a numbered document after confirmation. Success hides this button and enables the
    ''' stock status group and the update button. The last-modified label is refreshed after any
    ''' confirmed attempt, whether or not approval succeeded.
    ''' </summary>
    Private Sub btnApproved_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproved.Click
        If Not IsLoading Then

            ' A blank number or the "New Document" text means no document number has been
            ' assigned, so there is nothing to approve.
            If lblDocNo.Text.Trim = "" OrElse lblDocNo.Text = "New Document" Then
                Dim msg As String = "Invalid data."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "DocNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Try
                Dim msg As String = "Do you want to approve the data?"
                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg) & ControlChars.NewLine & mFunction.CSQ(lblDocNo.Text), "Approved confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then

                    Exit Sub
                End If

                If TransacObj.Approved_Document(lblDocNo.Text, "2") Then
                    msg = "Tha data have been successfully approved."
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Approved Result", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Me.gbStockStatus.Enabled = True
                    Me.btnUpdateStk.Enabled = True
                    Me.btnApproved.Enabled = False
                    Me.btnApproved.Visible = False

                End If
                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "2")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnApproved", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Recomputes the row after an edit: StockQty = Qty × UnitFactor and Amount = Qty × Price
    ''' rounded to 2 decimals. For example, Qty 3, factor 12 and price 4.50 give 36 stock units and
    ''' 13.50.
    ''' </summary>
    Private Sub DetailGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.AfterEdit
        With Me.DetailGrid
            .Item(e.Row, "ColStockQty") = .Item(e.Row, "ColQty") * .Item(e.Row, "ColUnitFactor")
            .Item(e.Row, "ColAmount") = Math.Round(.Item(e.Row, "ColQty") * .Item(e.Row, "ColPrice"), 2)
        End With
    End Sub

    ''' <summary>
    ''' Once the stock has been posted (label "Yes"), every cell edit is cancelled.
    ''' </summary>
    Private Sub DetailGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles DetailGrid.BeforeEdit
        If lblUpdateStk.Text = "Yes" Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DetailGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.Click

    End Sub

    ''' <summary>
    ''' A double-click opens the row for editing, but only for a hand-built list and only while the
    ''' edit button is enabled.
    ''' </summary>
    Private Sub DetailGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetailGrid.DoubleClick
        If Not Me.chbAllProduct.Checked Then
            If Me.btnEditItem.Enabled Then Me.btnEditItem.PerformClick()
        End If

    End Sub
#End Region

#Region "FUNCTION"
    ''' <summary>
    ''' Locks the return-type panel once the grid has a row beyond the two that the posting loop
    ''' skips, so the normal/damage choice cannot change under existing rows.
    ''' </summary>
    Private Sub Enable_Return()
        If DetailGrid.Rows.Count > 2 Then
            pnlReturn.Enabled = False
        Else
            pnlReturn.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns True when any detail row of this document has a Qty above the van's current damage
    ''' quantity (damage return) or on-hand quantity (normal return), and lists those item codes in
    ''' one message. For example, items A and C over stock build "A,C,", which is trimmed to "A,C".
    ''' </summary>
    Private Function Check_Over_Stock() As Boolean
        Dim IsOverStock As Boolean = False
        Dim stockObj As New StockOnVan
        Dim OnHandQty As Integer = 0
        Dim ds As New DataSet
        Dim ItemCode As String = ""

        Try
            ' The detail is read by document number and type "2", and each row is compared against
            ' the stock of its own FromVanNo.
            TransacObj.Select_Detail_Check_Stock(ds, lblDocNo.Text, "2")
            For Each row As DataRow In ds.Tables("TransacDetail").Rows
                Dim Qty As Integer = CV.Integer(row("Qty"))

                If Not rdoReturnNormal.Checked Then
                    OnHandQty = stockObj.Get_DamageQty(CV.String(row("FromVanNo")), CV.String(row("ItemCode")))
                Else
                    OnHandQty = stockObj.GetOnhandQty(CV.String(row("FromVanNo")), CV.String(row("ItemCode")))
                End If

                If Qty > OnHandQty Then
                    IsOverStock = True

                    ItemCode &= CV.String(row("ItemCode"))
                    ItemCode &= ","
                End If
            Next

            If ItemCode <> "" Then
                ItemCode = ItemCode.Substring(0, ItemCode.Length - 1)
                Dim msg As String = "Return from Van Over Stock.!!!"
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg) & vbCrLf & ItemCode, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            ' An error reports True, so the stock update is not run on an unchecked document.
            IsOverStock = True
            MessageBox.Show(ex.Message, "Check_Over_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return IsOverStock

    End Function
    ''' <summary>
    ''' Prints the document only if it exists in storage. The report file is reloaded from the
    ''' application folder, given the title, type, document number and sales number as formula
    ''' values, and pointed at the report server before preview.
    ''' </summary>
    Friend Sub View_Report()
        If Not TransacObj.DocumentExist(lblDocNo.Text, "2") Then
            Dim msg As String = "Please save the data before printing."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            ' Closing first releases any report left open by an earlier preview before the next
            ' Load.
            ReportObj.Report.Close()
            ReportObj.Report.Load(Application.StartupPath & "\REPORT_NEW\Stock\Van\DocTransac.rpt")

            ReportObj.Report.DataDefinition.FormulaFields("DocumentTitle").Text = mFunction.CSQ(Me.XpCaption1.Text)
            ReportObj.Report.DataDefinition.FormulaFields("DocType").Text = mFunction.CSQ("2")
            ReportObj.Report.DataDefinition.FormulaFields("DocNo").Text = mFunction.CSQ(lblDocNo.Text)
            ReportObj.Report.DataDefinition.FormulaFields("SalesNo").Text = mFunction.CSQ(txtSalesNo.Text)


            ReportObj.SetConnection(Use_ReportServerName, Use_ReportDatabaseName, DB_UID, DB_PWD)
            ReportObj.PreviewReport()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "View_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' F2 in the item code box opens the item lookup; any error from it is discarded.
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
    ''' <summary>
    ''' Enter looks the typed code up through GetProductRecord. An unknown code leaves the text
    ''' selected for retyping, and an empty box clears the description.
    ''' </summary>
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Dim IsFound As Boolean = False
        Try
            If Asc(e.KeyChar) = Keys.Enter Then
                If txtItemCode.TextLength > 0 Then

                    ' A code different from the one being edited is treated as a new line, so
                    ' lblSeq takes the next sequence, Count - 1; with 4 grid rows it becomes 3.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
                    End If

                    IsFound = GetProductRecord(txtItemCode.Text)

                    If Not IsFound Then
                        txtItemCode.Focus()
                        txtItemCode.SelectAll()
                        Exit Sub
                    End If
                Else
                    lbItemDesc.Text = ""
                    txtItemCode.Focus()
                End If
            End If
        Catch ex As Exception
            lbItemDesc.Text = ""
            MessageBox.Show(ex.Message, "txtItemCode", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Sub txtItemCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.TextChanged
    End Sub
    Private Sub chbAllItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllProduct.CheckedChanged

    End Sub
    ''' <summary>
    ''' Checking all-product mode locks manual item entry and the edit and delete buttons, clears
    ''' the grid and refills it from van stock. Unchecking clears the grid too, leaving it empty for
    ''' manual entry.
    ''' </summary>
    Private Sub chbAllItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbAllProduct.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Me.gbProduct.Enabled = Not Me.chbAllProduct.Checked
            Me.DetailGrid.Enabled = Not Me.chbAllProduct.Checked
            Me.btnEditItem.Enabled = Not Me.chbAllProduct.Checked
            Me.btnDeleteItem.Enabled = Not Me.chbAllProduct.Checked
            ClearDetailGrid()

            If Me.chbAllProduct.Checked Then
                Return_AllProduct()
            End If
            Call Enable_Return()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "chbAllProduct")
        Finally
            ' The grid is re-enabled in every case, so only the product group and the edit and
            ' delete buttons follow the checkbox.
            Me.DetailGrid.Enabled = True
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Fills the grid with everything the van holds of the selected kind, splitting each item's
    ''' stock across its units. Errors are shown, and any rows already inserted stay in the grid.
    ''' </summary>
    Private Sub Return_AllProduct()
        Dim IVDS, UnitDS As DataSet
        Dim Seq As Integer = 1
        Dim ItemCode, ItemDesc As String
        Dim OnhandQty, DamageQty, StockQty, Qty, totalstkqty As Integer
        Dim UnitCode, UnitName As String
        Dim UnitFactor, Cost, Price, Amount As Double
        Try
            IVDS = New DataSet
            ProdObj.Select_Product_by_Stock(IVDS, lblVanNo.Text.Trim)


            For Each row As DataRow In IVDS.Tables("ProductStock").Rows
                ItemCode = CV.String(row("ItemCode"))
                ItemDesc = CV.String(row("ItemDesc"))
                OnhandQty = CV.Integer(row("OnhandQty"))
                DamageQty = CV.Integer(row("DamageQty"))
                totalstkqty = 0
                ' Normal returns draw on on-hand stock and damage returns on damage stock,
                ' matching the quantity kind used by the posting and the over-stock check.
                If rdoReturnNormal.Checked Then
                    totalstkqty = OnhandQty
                Else
                    totalstkqty = DamageQty
                End If


                UnitDS = New DataSet

                UnitItemObj.Select_UnitOfItem(UnitDS, ItemCode)

                ' Units are taken in the order the dataset returns them, each taking as many whole
                ' units as fit the remaining stock. With 30 in stock and units of 12 then 1: 30 \
                ' 12 = 2 gives a row of 24 and leaves 6, then 6 of factor 1 leaves 0. A remainder
                ' smaller than every factor adds no row.
                For Each dr As DataRow In UnitDS.Tables("UnitOfItem").Rows
                    UnitCode = CV.String(dr("UnitCode"))
                    UnitFactor = CV.Double(dr("UnitFactor"))
                    UnitName = CV.String(dr("UnitName"))
                    Cost = CV.Double(dr("UnitCost"))
                    Price = CV.Double(dr("UnitPrice"))

                    If totalstkqty >= UnitFactor Then
                        Qty = CInt(totalstkqty \ UnitFactor)
                        StockQty = CInt(Qty * UnitFactor)
                        totalstkqty = totalstkqty - StockQty

                        Amount = Price * Qty

                        With Me.DetailGrid
                            ' Rows are inserted from row 1 downward, below row 0, and Seq numbers
                            ' them 1, 2, 3 in insertion order.
                            .Rows.Insert(Seq)
                            .Item(Seq, "ColSeq") = Seq
                            .Item(Seq, "ColItemCode") = ItemCode
                            .Item(Seq, "ColDescription") = ItemDesc
                            .Item(Seq, "ColCurrentStock") = ""
                            .Item(Seq, "ColCurrentStockVolume") = 0
                            .Item(Seq, "ColCurrentStockWeight") = 0
                            .Item(Seq, "ColSuggestQty") = 0
                            .Item(Seq, "ColQty") = Qty
                            .Item(Seq, "ColStockQty") = StockQty
                            .Item(Seq, "ColUnitCode") = UnitCode
                            .Item(Seq, "ColUnitFactor") = UnitFactor
                            .Item(Seq, "ColUnitName") = UnitName
                            ' Cost, price and amount are stored as formatted text with thousands
                            ' separators and two decimals.
                            .Item(Seq, "ColCost") = Cost.ToString("#,##0.00")
                            .Item(Seq, "ColPrice") = Price.ToString("#,##0.00")
                            .Item(Seq, "ColAmount") = Amount.ToString("#,##0.00")
                            .Item(Seq, "ColRequisVolume") = 0
                            .Item(Seq, "ColTotalVolume") = 0
                            .Item(Seq, "ColRequisWeight") = 0
                            .Item(Seq, "ColTotalWeight") = 0
                        End With
                        Seq += 1

                    End If
                    ' DoEvents keeps the form repainting while many products and units are
                    ' processed.
                    Application.DoEvents()
                Next

                Application.DoEvents()
            Next


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Return_AllProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rdoReturnNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoReturnNormal.CheckedChanged

    End Sub

    ''' <summary>
    ''' Choosing either return type enables the all-product option.
    ''' </summary>
    Private Sub rdoReturnNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoReturnNormal.Click
        Me.chbAllProduct.Enabled = True
    End Sub

    Private Sub rdoReturnDamage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoReturnDamage.CheckedChanged

    End Sub

    Private Sub rdoReturnDamage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoReturnDamage.Click
        Me.chbAllProduct.Enabled = True
    End Sub

    Private Sub txtRefDocNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefDocNo.TextChanged

    End Sub

#End Region

End Class
