' Handles the lookup buttons and document loading for the transfer-to-van form. The warehouse and
' sales lookups open modal pickers, copy the chosen code into the form, refresh the related labels
' and, when the Use_Volumn_Check_Stock setting is "1", recompute van volumes; both then set
' IsModified. LookUp_Document lets the user pick an existing document, sets the approval buttons
' from the group permission and the stored approval flag, and calls Display_Document.
' Display_Document fills the header, locks or unlocks controls by status, approval and
' stock-update state, and rebuilds the detail grid. The shared IsLoading flag blocks these
' handlers while a document is being loaded.
Partial Public Class frmTransferToVan
    Inherits System.Windows.Forms.Form

#Region "From Events"

    ''' <summary>
    ''' Opens the van picker in warehouse mode and, on OK, copies the chosen VanNo into txtWarehouse
    ''' and resolves its name. Nothing happens while IsLoading is True. On cancel, focus returns to
    ''' the text box with its text selected so the user can retype it.
    ''' </summary>
    Private Sub btnLookupWarehouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupWarehouse.Click
        If IsLoading = False Then
            Try

                Dim Dlg As New frmLookupVan
                Dim result As System.Windows.Forms.DialogResult

                Dlg.Select_Warehouse = True
                result = Dlg.ShowDialog

                If result = Windows.Forms.DialogResult.OK Then
                    txtWarehouse.Text = Dlg.VanNo
                    ' An OK result with an empty VanNo leaves the warehouse label, the volumes and
                    ' IsModified unchanged.
                    If txtWarehouse.TextLength > 0 Then
                        Call Show_Warehouse(txtWarehouse.Text)
                        ' Volume totals come from the van in lblVanNo, not from the warehouse just
                        ' chosen. They are refreshed only when the setting is exactly "1".
                        If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                            Show_OnVan_Volume(lblVanNo.Text)
                            SumVolume()
                        End If
                        IsModified = True
                    End If
                Else
                    txtWarehouse.Focus()
                    txtWarehouse.SelectAll()
                End If

                Dlg.Dispose()
                Dlg.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnLookupWarehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the sales picker and, on OK with a non-empty SalesNo, loads the sales details. It then
    ''' refreshes volumes and shows or hides the suggestion button.
    ''' </summary>
    Private Sub btnLookupSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLookupSales.Click
        If IsLoading = False Then
            ' Both the typed warehouse code and its resolved name must be non-empty, so a valid
            ' warehouse is a precondition for choosing a sales entry.
            If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Invalid warehouse data."), LanguageRM.Get_Language_ExactData("Warehouse"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Try

                Dim Dlg As New frmLookupSales
                Dim result As System.Windows.Forms.DialogResult

                Dlg.Select_Branch = True
                result = Dlg.ShowDialog

                If result = Windows.Forms.DialogResult.OK Then
                    txtSalesNo.Text = Dlg.SalesNo
                    If txtSalesNo.TextLength > 0 Then
                        ' Uses the same True argument as Display_Document, so a manual pick and a
                        ' loaded document fill the sales details the same way.
                        Call Show_SalesInfo(txtSalesNo.Text, True)
                        If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                            Show_OnVan_Volume(lblVanNo.Text)
                            SumVolume()
                        End If
                        ' Only the exact value "0" hides and disables the suggestion button; any
                        ' other value, including blank, shows and enables it.
                        If Use_Transfer_Suggestion = "0" Then
                            btnSuggestion.Enabled = False
                            btnSuggestion.Visible = False
                        Else
                            btnSuggestion.Enabled = True
                            btnSuggestion.Visible = True
                        End If
                        IsModified = True
                    End If
                Else
                    txtSalesNo.Focus()
                End If

                Dlg.Dispose()
                Dlg.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnLookupSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Puts the name returned for the given code into lblWarehouse. If the lookup throws, the error
    ''' is shown and the label keeps its previous text.
    ''' </summary>
    Private Sub Show_Warehouse(ByVal iWhCode As String)
        Try

            lblWarehouse.Text = VanObj.Get_WarehouseName(iWhCode)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Warehouse", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick an existing document of transaction type "1" and loads it into the form.
    ''' IsLoading is set for the whole run so the lookup click handlers ignore events raised while
    ''' controls are filled, and Finally clears it even after an error.
    ''' </summary>
    Friend Sub LookUp_Document()
        If IsLoading = False Then
            IsLoading = True
            Try

                Dim DocumentNo As String = ""

                Dim Dlg As New frmLookupDocument(True)
                Dim result As System.Windows.Forms.DialogResult
                ' The type here matches the "1" later passed to Display_Document, so the document
                ' that is picked and the one that is loaded share a type.
                Dlg.TransacType = "1"
                Dlg.Tag = "Transfer to Van"
                result = Dlg.ShowDialog

                If result = Windows.Forms.DialogResult.OK Then
                    DocumentNo = Dlg.DocumentNo
                End If

                ' DocumentNo is read before the dialog is released. A cancelled dialog leaves it
                ' empty, which skips both blocks below.
                Dlg.Dispose()
                Dlg.Close()
                Dlg = Nothing

                If DocumentNo.Trim <> "" Then
                    ' Approval buttons change only for users whose group has Approved permission.
                    ' For everyone else they keep their current state, although Display_Document
                    ' still changes btnUpdateStk.
                    If rGroupPermission.Approved = RecordPermission.Allow Then
                        If TransacObj.Get_Approved(DocumentNo) Then
                            btnApproved.Enabled = False
                            btnApproved.Visible = False
                            btnUpdateStk.Enabled = True
                        Else
                            btnApproved.Enabled = True
                            btnApproved.Visible = True
                            btnUpdateStk.Enabled = False
                        End If
                    End If
                End If

                ' Freezes the reference, warehouse and sales panels before loading, because an
                ' existing document's header is not re-entered here.
                If DocumentNo.Trim <> "" Then

                    NewDocument = False

                    pnlRef.Enabled = False
                    pnlWarehouse.Enabled = False
                    pnlSales.Enabled = False

                    Call Display_Document(DocumentNo, "1")

                    ' Runs after Display_Document so that it overrides any button state set there.
                    ' The test is on the first letter of the displayed status description.
                    If Me.lblDocStatus.Text.StartsWith("C") Then
                        Me.btnApproved.Visible = False
                        Me.btnUpdateStk.Enabled = False
                    End If


                    txtItemCode.Focus()

                    ' Loading fills many controls, so the dirty flag is reset only at the end.
                    ' Only later user edits count as modifications.
                    IsModified = False
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                IsLoading = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the header and detail rows for one document and type. It applies a lock matrix to the
    ''' controls, fills the header fields, and rebuilds DetailGrid row by row. The wait cursor is
    ''' restored in Finally, including after the early Exit Sub.
    ''' </summary>
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)

        Cursor.Current = Cursors.WaitCursor

        Try

            Dim Docds As New DataSet
            Dim dtD As New DataSet
            Dim dtP As New DataSet
            Dim Row As DataRow
            Dim DViewRow As DataRow
            Dim Row1 As C1.Win.C1FlexGrid.Row
            Dim Seq As Int16
            Dim KeyInQty As Integer

            Docds = TransacObj.GetTransacHeaderByDocNo(DocumentNo, TransactionType)

            ' When no header row exists, an alert is shown and the method returns before the grid
            ' is cleared, so the previous detail rows stay on screen.
            If Docds.Tables("TransacHeader").Rows.Count > 0 Then

                Row = Docds.Tables("TransacHeader").Rows(0) 'mod 1.0.1 31/8/18

                ' Any status other than "N" makes the document read-only. Only status "D"
                ' re-enables btnChangeStatus so its status can still be changed.
                If Row("DocStatus") <> "N" Then
                    If Row("UpdateStk") Then
                        lblUpdateStk.Text = "Yes"
                        lblUpdateStkDate.Text = CV.String(Row("UpdateStkDate"))
                    Else
                        lblUpdateStk.Text = "No"
                        lblUpdateStkDate.Text = ""
                    End If
                    pnlRef.Enabled = False
                    pnlWarehouse.Enabled = False
                    pnlSales.Enabled = False
                    gbProduct.Enabled = False

                    btnEditItem.Enabled = False
                    btnDeleteItem.Enabled = False
                    btnUpdateStk.Enabled = False
                    btnSuggestion.Enabled = False
                    gbStockStatus.Enabled = False

                    If CV.String(Row("DocStatus")) = "D" Then
                        btnChangeStatus.Enabled = True
                    End If
                Else
                    ' For status "N", a null UpdateStk leaves lblUpdateStk and the item buttons as
                    ' they were. The later "No" test then depends on the label's earlier text.
                    If Not IsDBNull(Row("UpdateStk")) Then
                        If Row("UpdateStk") Then
                            lblUpdateStk.Text = "Yes"
                            pnlRef.Enabled = False
                            pnlWarehouse.Enabled = False
                            pnlSales.Enabled = False
                            btnAddItem.Enabled = False
                            btnEditItem.Enabled = False
                            btnDeleteItem.Enabled = False
                            btnSuggestion.Enabled = False
                        Else
                            lblUpdateStk.Text = "No"
                            btnUpdateStk.Enabled = True
                            btnAddItem.Enabled = True
                            btnEditItem.Enabled = True
                            btnDeleteItem.Enabled = True
                            btnSuggestion.Enabled = True
                        End If
                    End If
                    btnChangeStatus.Enabled = False
                    ' An approved document that is not yet stock-updated can run the stock update
                    ' and use suggestions. An unapproved one keeps the stock-status group
                    ' disabled.
                    If CV.Bit(Row("Approved")) = 1 Then
                        If Me.lblUpdateStk.Text = "Yes" Then
                            pnlRef.Enabled = False
                            pnlWarehouse.Enabled = False
                            pnlSales.Enabled = False
                            Me.gbStockStatus.Enabled = False
                            btnSuggestion.Enabled = False
                        Else

                            Me.gbStockStatus.Enabled = True
                            btnUpdateStk.Enabled = True
                            btnSuggestion.Enabled = True

                        End If
                    Else ' not Approved
                        gbStockStatus.Enabled = False

                    End If
                End If
                lblLastModified.Text = TransacObj.GetTransac_Modified(DocumentNo, TransactionType)
                lblDocNo.Text = Row("DocNo")
                ' An unparsable date is ignored, so the picker keeps its previous value instead of
                ' aborting the load.
                Try
                    dtDocDate.Value = RevertDateFormat(Row("DocDate"))
                Catch exD As Exception
                End Try
                txtRefDocNo.Text = Row("RefNo")
                ' A null or empty RefDate skips the assignment, so the picker keeps its previous
                ' value.
                If IsDBNull(Row("RefDate")) = False AndAlso CV.String(Row("RefDate")) <> "" Then
                    Try
                        dtRefDocDate.Value = RevertDateFormat(Row("RefDate"))
                    Catch exR As Exception
                    End Try
                End If
                ' The request group is usable only when the document carries a non-blank reference
                ' number.
                If txtRefDocNo.Text.Trim <> "" Then
                    gbReqeust.Enabled = True
                Else
                    gbReqeust.Enabled = False
                End If

                lblDocStatus.Text = ShowDocStatusDesc(Row("DocStatus"))

                ' Totals are shown with four decimals; for example, 1.5 becomes "1.5000".
                lbTotalCurrentVolume.Text = Format(Row("TotalCurrentStockVolume"), "0.0000")
                lbTotalRequisVolume.Text = Format(Row("TotalRequisVolume"), "0.0000")
                lbTotalVolume.Text = Format(Row("TotalVolume"), "0.0000")

                lbTotalCurrentWeight.Text = Format(Row("TotalCurrentStockWeight"), "0.0000")
                lbTotalRequisWeight.Text = Format(Row("TotalRequisweight"), "0.0000")
                lbTotalWeight.Text = Format(Row("GrandTotalWeight"), "0.0000")

                txtSalesNo.Text = CV.String(Row("SalesNo"))
                lblVanNo.Text = CV.String(Row("VanNo"))
                txtWarehouse.Text = CV.String(Row("FromVanNo"))
                ' These calls are made directly rather than through the lookup buttons, so they do
                ' not set IsModified.
                Show_Warehouse(txtWarehouse.Text)
                Show_SalesInfo(txtSalesNo.Text, True)
                txtNote.Text = CV.String(Row("Note"))

                'แยก transporter code, provinceCode, whcode ออกจาก ShipAddr
                Dim ShipAddress As String = ""
                ShipAddress = CV.String(Row("ShipAddr"))
                If Use_Transporter.Equals("1") Then 'ถ้าระบบเรียก Transporter ขึ้นมา ต้องแยก Data transporter code, provinceCode, whcode ด้วย
                    If ShipAddress.Equals("") Then
                        txtTransporterCode.Text = ""
                        txtProvinceCode.Text = ""
                        txtWHCode.Text = ""
                    Else
                        ' ShipAddr holds pipe-separated parts in the order transporter, province,
                        ' warehouse. For example, "T01|BKK" gives T01 and BKK and a blank
                        ' warehouse code, because the missing third part is caught and blanked.
                        Dim arrWord As String() = ShipAddress.Split("|")
                        Try
                            If Not arrWord(0).Equals("") Then txtTransporterCode.Text = arrWord(0) Else txtTransporterCode.Text = ""
                        Catch ex As Exception
                            txtTransporterCode.Text = ""
                        End Try
                        Try
                            If Not arrWord(1).Equals("") Then txtProvinceCode.Text = arrWord(1) Else txtProvinceCode.Text = ""
                        Catch ex As Exception
                            txtProvinceCode.Text = ""
                        End Try
                        Try
                            If Not arrWord(2).Equals("") Then txtWHCode.Text = arrWord(2) Else txtWHCode.Text = ""
                        Catch ex As Exception
                            txtWHCode.Text = ""
                        End Try
                    End If
                Else 'ถ้างั้นก็ reset Data transporter code, provinceCode, whcode
                    txtTransporterCode.Text = ""
                    txtProvinceCode.Text = ""
                    txtWHCode.Text = ""
                End If

            Else
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot open the document."), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Dim count As Integer = 0
            ' The grid is cleared only after the header has loaded, so a failed header leaves the
            ' old rows in place.
            ClearDetailGrid()

            '-Mark for Using Grid_Detail
            dtD = TransacObj.GetTransacDetailByDocNo(DocumentNo, TransactionType)
            For Each DViewRow In dtD.Tables("TransacDetail").Rows
                With DetailGrid
                    ' Each row is inserted at index Rows.Count - 1, which places it just above the
                    ' grid's last row and keeps the query order. The CShort conversion throws if
                    ' that index passes the Int16 range.
                    Seq = CShort(.Rows.Count - 1)
                    .Rows.Insert(Seq)
                    .Item(Seq, "ColSeq") = DViewRow("Seq")
                    .Item(Seq, "ColItemCode") = DViewRow("ItemCode")
                    .Item(Seq, "ColDescription") = DViewRow("ItemDesc")
                    .Item(Seq, "ColCurrentStock") = DViewRow("CurrentStock")
                    '*** Mod 1.0.2 -------------------------------------------------------------------------------------------------------
                    .Item(Seq, "ColSuggestQty") = DViewRow("SuggestQty")
                    KeyInQty = CV.Integer(DViewRow("KeyInQty"))
                    ' A stored non-zero KeyInQty is shown as typed. Otherwise, the quantity is the
                    ' stock quantity integer-divided by UnitFactor; for example, Qty 25 with
                    ' UnitFactor 12 shows 2, and a zero factor throws and ends the load through
                    ' the outer Catch.
                    If KeyInQty <> 0 Then
                        .Item(Seq, "ColQty") = KeyInQty
                    Else
                        .Item(Seq, "ColQty") = DViewRow("Qty") \ DViewRow("UnitFactor")
                    End If
                    '--------------------------------------------------------------------------------------------------------------------
                    .Item(Seq, "ColStockQty") = DViewRow("Qty")
                    .Item(Seq, "ColUnitName") = DViewRow("UnitName")
                    .Item(Seq, "ColUnitCode") = DViewRow("UnitCode")
                    .Item(Seq, "ColUnitFactor") = DViewRow("UnitFactor")
                    .Item(Seq, "ColCost") = DViewRow("Cost")
                    .Item(Seq, "ColPrice") = DViewRow("Price")
                    .Item(Seq, "ColAmount") = DViewRow("Amount")

                    .Item(Seq, "ColCurrentStockVolume") = DViewRow("CurrentStockVolume")
                    .Item(Seq, "ColRequisVolume") = DViewRow("RequisVolume")
                    .Item(Seq, "ColTotalVolume") = DViewRow("TotalVolume")
                    .Item(Seq, "ColCurrentStockWeight") = DViewRow("CurrentStockWeight")
                    .Item(Seq, "ColRequisWeight") = DViewRow("RequisWeight")
                    .Item(Seq, "ColTotalWeight") = DViewRow("TotalWeight")

                    ' Live warehouse on-hand, total requests and coverage are looked up only while
                    ' the document's stock is not yet updated. ColRequestQty is blanked for each
                    ' row.
                    If lblUpdateStk.Text <> "Yes" Then
                        Dim PerUnitFactor As Integer = 0
                        .Item(Seq, "ColWHStock") = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, DViewRow("ItemCode"), PerUnitFactor)
                        .Item(Seq, "ColRequestAll") = Request_All(txtWarehouse.Text, DViewRow("ItemCode"))
                        .Item(Seq, "ColRequestQty") = ""
                        ' Coverage is passed the whole-unit quantity computed the same way as
                        ' ColQty's fallback, not the KeyInQty value.
                        .Item(Seq, "ColCoverage") = Coverage_Day(3, lblVanNo.Text, DViewRow("ItemCode"), DViewRow("UnitCode"), (DViewRow("Qty") \ DViewRow("UnitFactor")))
                    End If
                End With
            Next
            ' The count shown excludes one row of the grid, matching the insert index used above.
            lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
            'Mark 1.0.1
            If lblUpdateStk.Text = "No" Then
                If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                    Show_OnVan_Volume(lblVanNo.Text)
                    SumVolume()
                End If
            Else
                gbProduct.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

End Class
