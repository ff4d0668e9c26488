' Looks up products for a return from a van, adds them as rows of the detail grid, and saves the
' whole document as a return transaction (type "2") inside one database transaction.
' GetProductRecord fills the item labels and the unit combo from the item code and sets NewRecord.
' AddItemToDetailGrid then reads those labels, checks them, and writes or overwrites one grid row.
' Update_Transaction runs its checks, gets a document number for new documents, and writes the
' header. It then rewrites every detail row from the grid, computes VAT and totals, and commits or
' rolls back. The grid keeps row 0 and its last row out of the data, so item rows run from 1 to
' Rows.Count - 2.
Partial Public Class frmReturnFromVan
    Inherits System.Windows.Forms.Form

    ' =========================================== GET DATA =========================================================

    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim vRecord As New Product.ProductType
        Dim vResult As Boolean
        Dim vQty As Integer

        Try
            ' The unit combo is filled before the product lookup, so the price lookup below can
            ' use its SelectedValue.
            UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, iItemCode)

            ' The product is looked up for this salesman, not for the item code alone. IsRecord
            ' False takes the outer Else branch, and IsCancel other than "0" takes the warning
            ' branch.
            vRecord = ProdObj.Get_Product_by_Salesman_Product(iItemCode, txtSalesNo.Text.Trim)
            If vRecord.IsRecord Then
                If vRecord.IsCancel = "0" Then
                    lbItemDesc.Text = vRecord.ItemDesc
                    lbPrice.Text = UnitBO_Obj.GetItemUnitPrice(ComboUnit.SelectedValue, vRecord.ItemCode)
                    'show volume each item of product
                    If IsDBNull(vRecord.Factor4) Then
                        lbItemVolume.Text = "0"
                    Else
                        lbItemVolume.Text = Format(vRecord.Factor4, "0.0000")
                    End If

                    If IsDBNull(vRecord.Weight) Then
                        lbItemWeight.Text = 0
                    Else
                        lbItemWeight.Text = Format(vRecord.Weight, "0.0000")
                    End If

                    ' Which stock figure is read depends on the return type: damaged stock when
                    ' "damage" is checked, on-hand stock otherwise. Both read the van in lblVanNo.
                    If rdoReturnDamage.Checked Then
                        lbCurrentStock.Text = StkBO.Get_Damage_TotalUnit(lblVanNo.Text, vRecord.ItemCode, vQty)
                    Else
                        lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(lblVanNo.Text, vRecord.ItemCode, vQty)  'Get จำนวน Stock รวม แก่เป็น ชิ้น
                    End If

                    ' Current volume and weight are the per-unit Factor4 and Weight multiplied by
                    ' vQty as it stands after the stock call. With Factor4 0.0025 and vQty 40 the
                    ' label shows 0.1.
                    lbCurrentVolume.Text = Convert.ToString(vRecord.Factor4 * vQty)  'คำนวณ Volume
                    lbCurrentWeight.Text = Convert.ToString(vRecord.Weight * vQty)
                    vResult = True
                Else
                    ' Clearing every label and the quantity leaves nothing behind from an earlier
                    ' item for AddItemToDetailGrid to read.
                    lbItemDesc.Text = ""
                    txtQty.Text = ""
                    lbPrice.Text = ""
                    lbCurrentStock.Text = ""
                    lbCurrentVolume.Text = ""
                    lbItemVolume.Text = ""
                    lbCurrentWeight.Text = ""
                    lbItemWeight.Text = ""
                    ComboUnit.Text = ""

                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item is invalid or it is hold."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    vResult = False
                End If
            Else
                lbItemDesc.Text = ""
                txtQty.Text = ""
                lbPrice.Text = ""
                lbCurrentStock.Text = ""
                lbCurrentVolume.Text = ""
                lbItemVolume.Text = ""
                lbCurrentWeight.Text = ""
                lbItemWeight.Text = ""
                ComboUnit.Text = ""

                vResult = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' NewRecord is set after every lookup, whatever its outcome. A following
        ' AddItemToDetailGrid call therefore runs in new-row mode.
        NewRecord = True
        GetProductRecord = vResult
    End Function

    ' =========================================== UPDATE DATA =========================================================

    Private Function AddItemToDetailGrid() As Boolean
        Dim vResult As Boolean
        Dim vRunNo As Short
        Dim vReasonDesc As String
        Dim vStockQty As Integer
        Dim vAmount As Double
        Dim vLoop As Integer
        Dim vVolume As Double
        Dim vCurrentVolume As Double
        Dim vTotalVolume As Double
        Dim vWeight As Double
        Dim vCurrentWeight As Double
        Dim vTotalWeight As Double


        Dim vSaleType As String

        ' A return type must be chosen first. Exit Function here and below returns the default
        ' False.
        If rdoReturnNormal.Checked = False And rdoReturnDamage.Checked = False Then
            vSaleType = "Invalid Return Types data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData(vSaleType), LanguageRM.Get_Language("Return Types"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' No unit selected means no factor or price can be looked up.
        If ComboUnit.SelectedIndex = -1 Then
            vReasonDesc = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(vReasonDesc), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ComboUnit.Focus()
            Exit Function
        End If
        Try
            Dim vFactor As Integer
            Dim vListPrice As Double
            Dim vUnitCode As String
            Dim vUnitName As String
            Dim vCost4Normal As Double

            vUnitCode = ComboUnit.SelectedValue
            vUnitName = ComboUnit.Text

            ' The factor, list price and cost of the selected unit are returned into the three
            ' local variables. A factor of 0 stops the add, because the stock quantity would be
            ' qty times 0.
            UnitBO_Obj.GetItemUnitInfo(vUnitCode, txtItemCode.Text, vFactor, vListPrice, vCost4Normal)

            If vFactor = 0 Then
                Beep()
                txtItemCode.Focus()
                vResult = False
                Exit Function
            End If
            If txtQty.Text = "" Then
                Beep()
                txtQty.Focus()
                vResult = False
                Exit Function
            End If
            ' A non-numeric quantity makes CInt throw, which the Catch below reports, and the
            ' function returns False.
            If CInt(txtQty.Text) = 0 Then
                Beep()
                txtQty.Focus()
                vResult = False
                Exit Function
            End If

            vStockQty = CInt(txtQty.Text)

            ' The row volume is the per-unit volume times the entered quantity, and the total adds
            ' the van's current volume. For example, 0.0025 times 4 is 0.01, plus a current 0.1
            ' gives 0.11. Weight is derived the same way.
            vVolume = CV.Double(lbItemVolume.Text)
            vVolume = vVolume * vStockQty
            vCurrentVolume = CV.Double(lbCurrentVolume.Text)
            vTotalVolume = vVolume + vCurrentVolume

            vWeight = CV.Double(lbItemWeight.Text)
            vWeight = vWeight * vStockQty
            vCurrentWeight = CV.Double(lbcurrentweight.text)
            vTotalweight = vWeight + vCurrentWeight

            ' lblSeq holds the grid row being edited. In edit mode, and when the row is reused
            ' below, it is the row that gets overwritten.
            vRunNo = CV.Integer(lblSeq.Text)

            ' A duplicate is the same item code, compared trimmed and case-insensitively, with the
            ' same unit code. The same item in another unit is allowed. In new-row mode any match
            ' is rejected; when editing, only a match on a row other than vRunNo is.
            For vLoop = 1 To DetailGrid.Rows.Count - 2
                If UCase(Trim(txtItemCode.Text)) = UCase(Trim(DetailGrid.Item(vLoop, 1))) And DetailGrid.Item(vLoop, "ColUnitCode") = vUnitCode Then
                    If NewRecord Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        txtQty.Text = ""
                        txtQty.Focus()
                        txtQty.SelectAll()
                        vResult = False
                        Exit Function
                    Else
                        If vRunNo <> vLoop Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtQty.Text = ""
                            txtQty.Focus()
                            txtQty.SelectAll()
                            vResult = False
                            Exit Function
                        End If
                    End If
                End If
            Next

            With DetailGrid
                If NewRecord Then
                    ' A new row is inserted unless the entered item equals _Edit_ItemCode, in
                    ' which case the row in vRunNo is overwritten.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        ' New rows go just before the trailing row. With Rows.Count 4 (header, two
                        ' items, trailing) the new row is 3. SuggestQty starts at 0 because only
                        ' keyed rows are added here.
                        vRunNo = Convert.ToString(DetailGrid.Rows.Count - 1)
                        .Rows.Insert(vRunNo)
                        .Item(vRunNo, "ColSuggestQty") = 0
                    End If
                End If

                ' Amount uses the list price of the chosen unit. For example, 3 units at 120.5
                ' give 361.5.
                vAmount = vStockQty * vListPrice

                .Item(vRunNo, "ColSeq") = vRunNo
                .Item(vRunNo, "ColItemCode") = txtItemCode.Text
                .Item(vRunNo, "ColDescription") = lbItemDesc.Text
                .Item(vRunNo, "ColCurrentStock") = lbCurrentStock.Text
                .Item(vRunNo, "ColCurrentStockVolume") = vCurrentVolume
                .Item(vRunNo, "ColCurrentStockWeight") = vCurrentWeight

                .Item(vRunNo, "ColQty") = vStockQty
                ' StockQty is the quantity in base units. For example, 3 units with factor 12 give
                ' 36, which Update_Transaction saves as Qty, while ColQty is saved as KeyInQty.
                .Item(vRunNo, "ColStockQty") = vStockQty * vFactor

                .Item(vRunNo, "ColUnitCode") = vUnitCode
                .Item(vRunNo, "ColUnitFactor") = vFactor
                .Item(vRunNo, "ColUnitName") = vUnitName
                .Item(vRunNo, "ColCost") = vCost4Normal
                .Item(vRunNo, "ColPrice") = vListPrice
                .Item(vRunNo, "ColAmount") = vAmount

                .Item(vRunNo, "ColRequisVolume") = vVolume
                .Item(vRunNo, "ColTotalVolume") = vTotalVolume
                .Item(vRunNo, "ColRequisWeight") = vWeight
                .Item(vRunNo, "ColTotalWeight") = vTotalWeight

                ' Only a newly added row is selected. An edited row keeps the current selection.
                If NewRecord Then
                    .Row = vRunNo
                End If
            End With

            vResult = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AddItemToDetailGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            vResult = False
        End Try
        AddItemToDetailGrid = vResult
    End Function

    Friend Function Update_Transaction() As Boolean
        Dim vResult As Boolean
        Dim vDocNumber As DocNumber
        Dim vDataSet As DataSet
        Dim vTransacRecord As Transac.TransacHeaderType
        Dim vDetailRecord As Transac.TransacDetailType
        Dim vNewDocNo As String
        Dim vRow As Integer

        Dim vVatType As String
        Dim vVatRate As Double



        ' IsLoading is True while a save is in progress, so a re-entrant call does nothing and
        ' returns False.
        If IsLoading Then Exit Function
        vResult = False

        ' A new document needs Created permission and an existing one needs Modified permission.
        With rGroupPermission
            If NewDocument Then
                If .Created = RecordPermission.Allow Then

                Else
                    LANRERO.Show_MSG_Permission()
                    Exit Function
                End If
            Else
                If .Modified = RecordPermission.Allow Then

                Else
                    LANRERO.Show_MSG_Permission()
                    Exit Function
                End If
            End If
        End With

        If txtSalesNo.Text.Trim.Length = 0 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Sales", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            txtSalesNo.Focus()
            Exit Function
        End If

        ' Saving stops when the update-stock label is "Yes" or empty. It also stops when the
        ' stored document already has its update-stock flag set, so the document cannot be changed
        ' once stock has been updated.
        If lblUpdateStk.Text = "Yes" Or lblUpdateStk.Text = "" Then
            Exit Function
        Else
            If TransacObj.GetUpdateStockFlag(lblDocNo.Text, "2") = True Then
                Exit Function
            End If
        End If


        ' Optimistic concurrency check: the last-modified value read at load or at the previous
        ' save is compared with the stored one. Any difference blocks the save.
        If TransacObj.HasTransac_Modified(lblDocNo.Text.Trim, "2", lblLastModified.Text.Trim) = True Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Can not update the data because they have been updated by the other machine."), "Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' The save is blocked when the grid's total volume exceeds the capacity shown in
        ' lblVolume. For example, a capacity of 2.5 with a total of 2.6 stops here.
        If CV.Double(lblVolume.Text) < CV.Double(lbTotalVolume.Text) Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Can not save, because the volumn is over."), "OverVolume", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' A count of 2 means only the header and trailing rows are present, so no item rows exist.
        If DetailGrid.Rows.Count = 2 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("At least one record is required."), "Detail", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        ' Only documents whose status starts with "N" can be saved, and the header is always
        ' written back with status "N".
        If Microsoft.VisualBasic.Left(lblDocStatus.Text, 1) <> "N" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Cannot save the data.") + vbCrLf + mFunction.CSQ(lblDocNo.Text), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Exit Function
        End If

        If txtWarehouse.Text = "" OrElse lblWarehouse.Text = "" OrElse lblWarehouse.Text = "" Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            txtWarehouse.Focus()
            Exit Function
        End If

        vDocNumber = New DocNumber
        vDataSet = New DataSet
        vTransacRecord = New Transac.TransacHeaderType
        vDetailRecord = New Transac.TransacDetailType
        ' The branch for numbering comes from the salesman when one is given, otherwise from the
        ' van.
        If NewDocument Then
            Dim vRetryRunNo As Int16 = 0
            Dim vBranchCode As String = ""
            If txtSalesNo.Text.Trim <> "" Then
                vBranchCode = TransacObj.Get_BranchCode(txtSalesNo.Text)
            Else
                vBranchCode = VanObj.Get_BranchCode(lblVanNo.Text)
            End If

            ' Numbers are generated with a retry counter that rises by one on each pass, until the
            ' number does not yet exist for return documents. The number is only marked as used by
            ' UpdateDocNo after the rows are written.
            Do
                vRetryRunNo = vRetryRunNo + 1
                'Gen Doc-Transac
                vNewDocNo = vDocNumber.GenDocNo(vBranchCode, DocNumber.TransactionType.ReturnType, True, vRetryRunNo)
            Loop While TransacObj.DocumentExist(vNewDocNo, DocNumber.TransactionType.ReturnType)
            lblDocNo.Text = vNewDocNo
        End If

        TransacObj.GetTransacDetailByDocNo(lblDocNo.Text, "2")
        ' Everything from here to COMMIT_TRANS or ROLLBACK_TRANS belongs to one database
        ' transaction. IsLoading guards against re-entry meanwhile.
        TransacObj.BEGIN_TRANS()
        IsLoading = True

        Cursor.Current = Cursors.WaitCursor

        Try    'Update Header File
            vTransacRecord.DocNo = lblDocNo.Text
            vTransacRecord.TransacType = "2"
            ' Both dates are stored through CV.StringDateEN as strings.
            vTransacRecord.DocDate = CV.StringDateEN(DTPDocDate.Value)
            vTransacRecord.DocTime = LANRERO.CurrentTime
            vTransacRecord.SalesNo = txtSalesNo.Text
            vTransacRecord.VanNo = txtWarehouse.Text
            vTransacRecord.CustNo = ""
            vTransacRecord.DocStatus = "N"
            vTransacRecord.RefNo = txtRefDocNo.Text
            vTransacRecord.RefDate = CV.StringDateEN(dtRefDocDate.Value)
            vTransacRecord.Date1 = ""
            vTransacRecord.Date2 = ""
            vTransacRecord.OneDay = 0

            vTransacRecord.TotalCurrentStockVolume = Convert.ToDouble(lbTotalCurrentVolume.Text)
            vTransacRecord.TotalRequisVolume = Convert.ToDouble(lbTotalRequisVolume.Text)
            vTransacRecord.TotalVolume = Convert.ToDouble(lbTotalVolume.Text)

            vTransacRecord.TotalCurrentStockWeight = Convert.ToDouble(lbTotalCurrentWeight.Text)
            vTransacRecord.TotalRequisWeight = Convert.ToDouble(lbTotalRequisWeight.Text)
            vTransacRecord.GrandTotalWeight = Convert.ToDouble(lbTotalWeight.Text)

            ' Any label value other than "No" stores 1.
            vTransacRecord.UpdateStk = IIf(lblUpdateStk.Text = "No", 0, 1)
            vTransacRecord.Note = txtNote.Text
            ' Company and branch are taken from the salesman when there is one, otherwise from the
            ' van in txtWarehouse. The source van is kept separately in FromVanNo.
            If vTransacRecord.SalesNo.Trim <> "" Then
                vTransacRecord.CompanyID = TransacObj.Get_CompanyID(vTransacRecord.SalesNo)
                vTransacRecord.BranchCode = TransacObj.Get_BranchCode(vTransacRecord.SalesNo)
            Else
                vTransacRecord.CompanyID = VanObj.Get_CompanyID(vTransacRecord.VanNo)
                vTransacRecord.BranchCode = VanObj.Get_BranchCode(vTransacRecord.VanNo)
            End If

            vTransacRecord.TotalCoupon = 0
            vTransacRecord.Export = 0
            vTransacRecord.EndPeriod = 0
            vTransacRecord.Approved = 0
            vTransacRecord.FromVanNo = lblVanNo.Text
            ' The "all products" choice is stored as the marker "ReturnAll" in Date1.
            If chbAllProduct.Checked Then
                vTransacRecord.Date1 = "ReturnAll"
                vTransacRecord.Date2 = ""
            End If
            vTransacRecord.UniversalDateTime = LANRERO.UniversalDateTime
            vTransacRecord.TimeZone = LANRERO.TimeZone

            If NewDocument Then
                vResult = TransacObj.Insert_TransacHeader(vTransacRecord)
            Else
                vResult = TransacObj.Update_TransacHeader(vTransacRecord)
            End If
            ' On a failed header write the transaction is rolled back. IsLoading is cleared first
            ' so that the retry through a recursive call is not stopped by the IsLoading check.
            ' For a new document the retry generates a number again.
            If vResult = False Then
                TransacObj.ROLLBACK_TRANS()
                IsLoading = False
                Cursor.Current = Cursors.Default

                If MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("Try to save again. Please press 'Yes' button."), "Rollback", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    vResult = Update_Transaction()
                    Update_Transaction = vResult
                    Exit Function
                Else
                    Update_Transaction = False
                    Exit Function
                End If
            End If
            ' Existing documents have all their detail rows deleted and then rewritten from the
            ' grid, so rows removed from the grid disappear from storage.
            If NewDocument = False Then
                TransacObj.Delete_TransacDetail(lblDocNo.Text, "2")
            End If


            Dim vTotalDetailAmt As Double = 0
            With DetailGrid
                ' Each item row becomes one detail record. One record object is reused and
                ' overwritten field by field for every row.
                For vRow = 1 To .Rows.Count - 2
                    vDetailRecord.DocNo = lblDocNo.Text
                    vDetailRecord.TransacType = "2"
                    vDetailRecord.Seq = .Item(vRow, "ColSeq")
                    vDetailRecord.ItemCode = .Item(vRow, "ColItemCode")
                    vDetailRecord.IsFree = 0
                    vDetailRecord.CurrentStock = .Item(vRow, "ColCurrentStock")
                    vDetailRecord.SuggestQty = .Item(vRow, "ColSuggestQty")
                    vDetailRecord.KeyInQty = .Item(vRow, "ColQty")
                    vDetailRecord.Qty = .Item(vRow, "ColStockQty")

                    vDetailRecord.UnitCode = .Item(vRow, "ColUnitCode")
                    vDetailRecord.UnitFactor = .Item(vRow, "ColUnitFactor")
                    vDetailRecord.Cost = .Item(vRow, "ColCost")
                    vDetailRecord.Price = .Item(vRow, "ColPrice")
                    vDetailRecord.Amount = .Item(vRow, "ColAmount")
                    vDetailRecord.CurrentStock = .Item(vRow, "ColCurrentStock")
                    vDetailRecord.CurrentStockVolume = .Item(vRow, "ColCurrentStockVolume")
                    vDetailRecord.RequisVolume = .Item(vRow, "ColRequisVolume")
                    vDetailRecord.TotalVolume = .Item(vRow, "ColTotalVolume")

                    vDetailRecord.CurrentStockWeight = .Item(vRow, "ColCurrentStockWeight")
                    vDetailRecord.RequisWeight = .Item(vRow, "ColRequisWeight")
                    vDetailRecord.TotalWeight = .Item(vRow, "ColTotalWeight")
                    ' The return type is stored per row as "G" for normal and "B" for damaged.
                    If rdoReturnNormal.Checked Then
                        vDetailRecord.RTypeCode = "G"
                    Else
                        If rdoReturnDamage.Checked Then
                            vDetailRecord.RTypeCode = "B"
                        End If

                    End If
                    vTotalDetailAmt = vTotalDetailAmt + vDetailRecord.Amount

                    ' The first insert that reports zero or fewer rows stops the loop and leaves
                    ' vResult False, which skips the summary and leads to rollback.
                    If TransacObj.AddTransacDetail(vDetailRecord) <= 0 Then
                        vResult = False
                        Exit For
                    Else
                        vResult = True
                    End If
                Next
            End With

            'Get Summary Amount
            If vResult Then
                ' No discount is applied here, so the totals before and after discount both start
                ' at the sum of the row amounts.
                vTransacRecord.TotalBeforeDisc = vTotalDetailAmt
                vTransacRecord.TotalAfterDisc = vTotalDetailAmt
                vTransacRecord.VatTotal = 0
                vTransacRecord.NetTotal = 0

                'Calculate Vat And NetAmount
                vVatType = mDeclaration.SysConfObj.GetVatType()
                vVatRate = mDeclaration.SysConfObj.GetVatRate()

                ' For included VAT, the tax is taken out of the gross. With 107 at rate 7: VAT is
                ' 107 × 7/107 = 7.00, NetTotal is 107, and TotalAfterDisc becomes 100.
                If vVatType.ToUpper = "IV" Then
                    '    'เป็น Include Vat: Total * (7 / 107)
                    vTransacRecord.VatTotal = vTotalDetailAmt * (vVatRate / (100 + vVatRate))
                    vTransacRecord.VatTotal = LANRERO.CRound(vTransacRecord.VatTotal, 2)        'Round 2
                    vTransacRecord.NetTotal = vTransacRecord.TotalAfterDisc
                    vTransacRecord.TotalAfterDisc -= vTransacRecord.VatTotal
                Else
                    '    'เป็น Exclude Vat
                    vTransacRecord.VatTotal = vTotalDetailAmt * (vVatRate / 100)
                    vTransacRecord.VatTotal = LANRERO.CRound(vTransacRecord.VatTotal, 2)
                    vTransacRecord.NetTotal = vTransacRecord.TotalAfterDisc + vTransacRecord.VatTotal
                End If

                vResult = TransacObj.Update_Summary(vTransacRecord)

            End If

            ' The document number is marked as used only for new documents, and only after every
            ' earlier step has succeeded, in the same transaction.
            If (NewDocument And vResult = True) Then
                vResult = vDocNumber.UpdateDocNo(vTransacRecord.BranchCode, lblDocNo.Text, DocNumber.TransactionType.ReturnType)
            End If

            Cursor.Current = Cursors.Default
            If vResult Then
                TransacObj.COMMIT_TRANS()

                ' The new last-modified value is stored for the next concurrency check in this
                ' form.
                lblLastModified.Text = TransacObj.GetTransac_Modified(lblDocNo.Text, "2")

                IsModified = False
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The data have been successfully saved."), "Update", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                ' Once saved, the document is no longer new and its header fields are locked.
                ' Later saves are updates of the same document number.
                NewDocument = False
                DTPDocDate.Enabled = False
                pnlRef.Enabled = False
                pnlSales.Enabled = False
                pnlWarehouse.Enabled = False
                pnlReturn.Enabled = False
                chbAllProduct.Enabled = False
                txtItemCode.Focus()

                btnUpdateStk.Enabled = False
                ' Button states follow the group permissions. The stock-status group stays enabled
                ' in both branches.
                With rGroupPermission
                    If .Approved = RecordPermission.Allow Then
                        btnApproved.Enabled = True
                        btnApproved.Visible = True
                    Else
                        btnApproved.Enabled = False
                        btnApproved.Visible = False
                    End If
                    If .Created = RecordPermission.Allow Or .Modified = RecordPermission.Allow Then
                        btnAddItem.Enabled = True
                        btnEditItem.Enabled = True
                        gbStockStatus.Enabled = True
                    Else
                        btnAddItem.Enabled = False
                        btnEditItem.Enabled = False
                        gbStockStatus.Enabled = True
                    End If
                    If .Deleted = RecordPermission.Allow Then
                        btnDeleteItem.Enabled = True
                    Else
                        btnDeleteItem.Enabled = False
                    End If
                End With

            Else
                ' Any failure after the header write rolls back everything, including the header
                ' and any detail rows already written.
                TransacObj.ROLLBACK_TRANS()
                MessageBox.Show("Update transaction failed.", "Update failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            vResult = False
            IsLoading = False
            Cursor.Current = Cursors.Default
            TransacObj.ROLLBACK_TRANS()
            MessageBox.Show(ex.Message, "Update_Transaction", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
            Cursor.Current = Cursors.Default
        End Try
        Update_Transaction = vResult
    End Function

End Class
