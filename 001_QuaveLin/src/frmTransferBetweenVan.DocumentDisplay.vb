' Loads a saved transfer document of type "7", or a reference document, into this form, and keeps
' its volume and weight totals up to date. LookUp_Document gets a document number from a lookup
' dialog and sets the approval buttons. It then calls Display_Document, which fills the header
' controls, the transfer-type radio buttons and the detail grid, and enables or disables editing
' based on status, the approved flag and the stock-update flag. Display_RefDoc fills the header
' and grid from the number in txtRefDocNo instead. Show_OnVan_Volume writes the current-stock
' total labels, and SumVolume adds the grid's requisition columns to those labels, so
' Show_OnVan_Volume must run first.
Imports System.Data
Imports C1.Win.C1FlexGrid

Partial Public Class frmTransferBetweenVan
    Inherits System.Windows.Forms.Form

#Region "LookUp"

    ''' <summary>
    ''' IsLoading stops a second lookup from starting while one is running. It is cleared in
    ''' Finally, so a failed load still releases it.
    ''' </summary>
    Friend Sub LookUp_Document()
        If IsLoading Then
            Exit Sub
        End If
        IsLoading = True

        Try
            Dim bLogistic As Boolean = False

            ' The warehouse option passes False to the lookup dialog and any other choice passes
            ' True. This sets which documents the dialog works with.
            If rdoWH.Checked Then
                bLogistic = False
            Else
                bLogistic = True
            End If

            Dim Docno As String = ""

            ' Docno stays empty when the dialog is not confirmed with OK, so both blocks below are
            ' skipped and the form is left as it was.
            Dim frm As New frmLookupDocument(bLogistic)
            frm.TransacType = "7"
            frm.Tag = "Transfer between Van"
            If frm.ShowDialog() = DialogResult.OK Then
                Docno = frm.DocumentNo
            End If
            frm.Dispose()
            frm.Close()
            frm = Nothing

            If Docno.Trim <> "" Then
                ' The approval buttons change only when the group permission is Allow. An approved
                ' document hides Approve and enables stock update; an unapproved one shows Approve
                ' and disables stock update.
                If rGroupPermission.Approved = RecordPermission.Allow Then
                    If TransacObj.Get_Approved(Docno, "7") Then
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

            If Docno.Trim <> "" Then
                ' Opening an existing document switches the form out of new-document mode and
                ' locks the reference and sales groups before the load.
                NewDocument = False
                pnlRef.Enabled = False
                gbFromSales.Enabled = False
                gbToSales.Enabled = False

                Display_Document(Docno, "7")
                ' This runs after Display_Document, so a status description starting with "C"
                ' overrides the button states set by both the approval check above and the load.
                If lblDocStatus.Text.StartsWith("C") Then
                    btnApproved.Visible = False
                    btnUpdateStk.Enabled = False
                End If
                txtItemCode.Focus()
                ' Cleared after all controls are filled, so the newly loaded document starts out
                ' unmodified.
                IsModified = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "LookUp_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            IsLoading = False
        End Try

    End Sub

#End Region

#Region "Load Data"
    ''' <summary>
    ''' If no header row is found, an error is shown and the method exits before the grid is
    ''' cleared, so rows from the previous document stay on screen.
    ''' </summary>
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)
        Cursor.Current = Cursors.WaitCursor

        Try

            Dim dsHeader As New DataSet
            Dim dsDetail As New DataSet
            Dim dsPayment As New DataSet
            Dim rowHeader As DataRow
            Dim rowDetail As DataRow
            Dim Seq As Short
            Dim ErrMsg As String

            'header
            dsHeader = TransacObj.GetTransacHeaderByDocNo(DocumentNo, TransactionType)

            If dsHeader.Tables("TransacHeader").Rows.Count > 0 Then
                rowHeader = dsHeader.Tables("TransacHeader").Rows(0)

                ' Any status other than "N" locks product editing and stock status, whatever the
                ' flags say. With status "N", the UpdateStk and Approved flags decide what can be
                ' edited.
                If rowHeader("DocStatus") <> "N" Then ' Completed / Cancel
                    If CBool(rowHeader("UpdateStk")) Then
                        lblUpdateStk.Text = "Yes"
                    Else
                        lblUpdateStk.Text = "No"
                    End If
                    gbProduct.Enabled = False
                    btnEditItem.Enabled = False
                    btnDeleteItem.Enabled = False
                    btnUpdateStk.Enabled = False
                    gbStockStatus.Enabled = False
                Else
                    ' A null UpdateStk under status "N" leaves lblUpdateStk and the item buttons
                    ' in their earlier state.
                    If Not IsDBNull(rowHeader("UpdateStk")) Then
                        If CBool(rowHeader("UpdateStk")) Then
                            lblUpdateStk.Text = "Yes"
                            btnAddItem.Enabled = False
                            btnEditItem.Enabled = False
                            btnDeleteItem.Enabled = False
                        Else
                            lblUpdateStk.Text = "No"
                            btnUpdateStk.Enabled = True
                            btnAddItem.Enabled = True
                            btnEditItem.Enabled = True
                            btnDeleteItem.Enabled = True
                        End If
                    End If

                    ' The stock-status group is enabled only when the document is approved and
                    ' lblUpdateStk, set just above, does not read "Yes".
                    If CV.Bit(rowHeader("Approved")) = 1 Then
                        If lblUpdateStk.Text = "Yes" Then
                            gbStockStatus.Enabled = False
                        Else
                            gbStockStatus.Enabled = True
                            btnUpdateStk.Enabled = True
                        End If
                    Else
                        gbStockStatus.Enabled = False
                    End If

                End If

                lblLastModified.Text = TransacObj.GetTransac_Modified(DocumentNo, TransactionType)

                lblDocNo.Text = CStr(rowHeader("DocNo"))
                DTPDocDate.Value = RevertDateFormat(CStr(rowHeader("DocDate")))
                txtRefDocNo.Text = CStr(rowHeader("RefNo"))
                ' RefDate is applied only when it is present and not empty; otherwise the picker
                ' keeps its previous value.
                If Not IsDBNull(rowHeader("RefDate")) AndAlso CV.String(rowHeader("RefDate")) <> "" Then
                    dtRefDocDate.Value = RevertDateFormat(CStr(rowHeader("RefDate")))
                End If

                lblDocStatus.Text = ShowDocStatusDesc(CChar(rowHeader("DocStatus")))         ' status

                ' Totals come from the stored header and are shown with four decimals, so 12.5
                ' shows as "12.5000". They may be recalculated below.
                lbTotalCurrentVolume.Text = Format((rowHeader("TotalCurrentStockVolume")), "0.0000")      ' display total volume
                lbTotalRequisVolume.Text = Format((rowHeader("TotalRequisVolume")), "0.0000")      ' display total volume
                lbTotalVolume.Text = Format((rowHeader("TotalVolume")), "0.0000")      ' display total volume
                lbTotalCurrentWeight.Text = Format((rowHeader("TotalCurrentStockWeight")), "0.0000")      ' display total Weight
                lbTotalRequisWeight.Text = Format((rowHeader("TotalRequisweight")), "0.0000")      ' display total Weight
                lbTotalWeight.Text = Format((rowHeader("GrandTotalWeight")), "0.0000")      ' display total Weight

                ' A SalesNo of "WH" marks a warehouse transfer, where FromVanNo and VanNo hold
                ' warehouse codes. Otherwise the source sales entry is found from the source van
                ' and both sales panels are filled.
                If CV.String(rowHeader("SalesNo")) = "WH" Then
                    rdoWH.Checked = True
                    pnlFromWarehouse.Visible = True
                    pnlToWarehouse.Visible = True
                    txtFromWarehouse.Text = CStr(rowHeader("FromVanNo"))
                    lblFromWarehouse.Text = VanObj.Get_WarehouseName(txtFromWarehouse.Text)
                    txtToWarehouse.Text = CStr(rowHeader("VanNo"))
                    lblToWarehouse.Text = VanObj.Get_WarehouseName(txtToWarehouse.Text)
                Else
                    rdoVan.Checked = True
                    pnlFromWarehouse.Visible = False
                    pnlToWarehouse.Visible = False
                    txtFromSales.Text = SalesObj.Get_Sales_ByVan(CStr(rowHeader("FromVanNo")))
                    txtSalesNo.Text = CStr(rowHeader("SalesNo"))
                    lblVanNo.Text = CStr(rowHeader("VanNo"))
                    Show_SalesInfo_From(txtFromSales.Text, True)
                    Show_SalesInfo(txtSalesNo.Text, True)
                End If

                txtNote.Text = CStr(rowHeader("Note"))

                ' A Date1 of "TransAll" marks an all-products transfer. The checkbox has just been
                ' set, so each Not expression turns per-item editing off.
                If CV.String(rowHeader("Date1")) = "TransAll" Then
                    chbAllProduct.Checked = True
                    gbProduct.Enabled = Not chbAllProduct.Checked
                    btnEditItem.Enabled = Not chbAllProduct.Checked
                    btnDeleteItem.Enabled = Not chbAllProduct.Checked
                End If


            Else
                ErrMsg = "Cannot open the document."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(ErrMsg), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            Dim rType As String = TransacObj.Get_Detail_ReturnType(DocumentNo, TransactionType)

            ' The detail return type is compared without regard to case: "G" selects a normal
            ' transfer and "B" a damage transfer. Any other value clears both options and shows a
            ' warning, but the load still goes on.
            Select Case rType.ToUpper
                Case "G"
                    rdoTransferNormal.Checked = True
                Case "B"
                    rdoTransferDamage.Checked = True
                Case Else
                    rdoTransferNormal.Checked = False
                    rdoTransferDamage.Checked = False

                    ErrMsg = "Invalid Transfer Types Data.!!!"
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(ErrMsg), "TransferType", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End Select

            ' The grid is cleared before the document's detail rows are added, so rows from a
            ' previous document do not mix in.
            ClearDetailGrid()

            ' detail
            dsDetail = TransacObj.GetTransacDetailByDocNo(DocumentNo, TransactionType)
            For Each rowDetail In dsDetail.Tables("TransacDetail").Rows

                With DetailGrid
                    ' Each row is inserted just above the grid's last row. With a row count of 2,
                    ' the first detail goes to row 1 and the next to row 2, so document order is
                    ' kept.
                    Seq = CShort(.Rows.Count - 1)
                    .Rows.Insert(Seq)

                    .Item(Seq, "ColSeq") = rowDetail("Seq")                          ' Seq
                    .Item(Seq, "ColItemCode") = rowDetail("ItemCode")                          ' code of item
                    .Item(Seq, "ColDescription") = rowDetail("ItemDesc")                          ' Description
                    Dim onhandBiggestUnit As Integer = 0
                    ' Current stock is read live from the source van or warehouse, using damaged
                    ' stock for a damage transfer. If neither source option is checked, the column
                    ' is left empty.
                    If rdoVan.Checked Then
                        If rdoTransferDamage.Checked Then
                            .Item(Seq, "ColCurrentStock") = StkBO.Get_Damage_TotalUnit(lblFromVanNo.Text, CStr(rowDetail("ItemCode")), onhandBiggestUnit)
                        Else
                            .Item(Seq, "ColCurrentStock") = StkBO.GetOnhandTotalUnit(lblFromVanNo.Text, CStr(rowDetail("ItemCode")), onhandBiggestUnit)
                        End If
                    ElseIf rdoWH.Checked Then
                        If rdoTransferDamage.Checked Then
                            .Item(Seq, "ColCurrentStock") = StkBO.Get_Damage_TotalUnit(txtFromWarehouse.Text, CStr(rowDetail("ItemCode")), onhandBiggestUnit)
                        Else
                            .Item(Seq, "ColCurrentStock") = StkBO.GetOnhandTotalUnit(txtFromWarehouse.Text, CStr(rowDetail("ItemCode")), onhandBiggestUnit)
                        End If
                    End If
                    ' The entered quantity goes to ColQty and the stock quantity to ColStockQty;
                    ' ColSuggestQty keeps the suggested amount.
                    .Item(Seq, "ColSuggestQty") = rowDetail("SuggestQty")                          ' Quantity
                    .Item(Seq, "ColQty") = rowDetail("KeyInQty")                          ' Quantity
                    .Item(Seq, "ColStockQty") = rowDetail("Qty")                          ' Quantity
                    .Item(Seq, "ColUnitName") = rowDetail("UnitName")                          ' Unit Name
                    .Item(Seq, "ColUnitCode") = rowDetail("UnitCode")                          ' Unit Code
                    .Item(Seq, "ColUnitFactor") = rowDetail("UnitFactor")                          ' Unit Factor
                    .Item(Seq, "ColCost") = rowDetail("Cost")                          ' Cost
                    .Item(Seq, "ColPrice") = rowDetail("Price")                          ' Price
                    .Item(Seq, "ColAmount") = rowDetail("Amount")                          ' Amount

                    ' Per-row volumes and weights are shown as stored, not recalculated from
                    ' stock.
                    .Item(Seq, "ColCurrentStockVolume") = rowDetail("CurrentStockVolume")                          ' Volume
                    .Item(Seq, "ColRequisVolume") = rowDetail("RequisVolume")                          ' Volume
                    .Item(Seq, "ColTotalVolume") = rowDetail("TotalVolume")                          ' Volume
                    .Item(Seq, "ColCurrentStockWeight") = rowDetail("CurrentStockWeight")                          ' Weight
                    .Item(Seq, "ColRequisWeight") = rowDetail("RequisWeight")                          ' Weight
                    .Item(Seq, "ColTotalWeight") = rowDetail("TotalWeight")                          ' Weight
                End With

            Next

            lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
            ' Totals are recalculated only while stock is not yet updated and the
            ' "Use_Volumn_Check_Stock" setting is "1"; otherwise the stored header totals stay.
            ' Show_OnVan_Volume must run before SumVolume, because SumVolume reads the current
            ' totals from the labels.
            If lblUpdateStk.Text = "No" Then
                If mDeclaration.SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                    If rdoVan.Checked Then
                        Show_OnVan_Volume(lblFromVanNo.Text)
                    ElseIf rdoWH.Checked Then
                        Show_OnVan_Volume(txtFromWarehouse.Text)
                    End If
                    SumVolume()     ' sum volume
                End If
            End If




            ' The transfer panel is locked after a load, so the transfer type of an opened
            ' document cannot be changed.
            pnlTransfer.Enabled = False


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The header and detail for txtRefDocNo are both read into one dataset. A missing header
    ''' clears the fields and unlocks the sales groups for manual entry, but the detail rows are
    ''' still loaded.
    ''' </summary>
    Private Sub Display_RefDoc()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim dsHeader As New DataSet
            Dim rowHeader As DataRow
            Dim rowDetail As DataRow
            Dim Seq As Integer
            Dim ItemCode As String
            Dim UnitCode As String
            Dim UnitFactor As Double
            Dim Price As Double
            Dim Cost As Double
            Dim Amount As Double
            'header
            TransacObj.Select_Header_Supplier(dsHeader, txtRefDocNo.Text, "7")
            If dsHeader.Tables("TransacHeader").Rows.Count > 0 Then
                rowHeader = dsHeader.Tables("TransacHeader").Rows(0)
                dtRefDocDate.Value = RevertDateFormat(CStr(rowHeader("RefDate")))
                txtFromSales.Text = CV.String(rowHeader("FromVanNo"))
                txtSalesNo.Text = CV.String(rowHeader("SalesNo"))
                lblVanNo.Text = CV.String(rowHeader("VanNo"))
                txtNote.Text = CV.String(rowHeader("Note"))
                Show_SalesInfo(txtSalesNo.Text, True)
                gbFromSales.Enabled = False
                gbToSales.Enabled = False
            Else
                dtRefDocDate.Value = Today.Date
                txtFromSales.Text = ""
                txtSalesNo.Text = ""
                lblVanNo.Text = ""
                txtNote.Text = ""
                Show_SalesInfo(txtSalesNo.Text, True)
                gbFromSales.Enabled = True
                gbToSales.Enabled = True
            End If
            ' Cleared because the shown values come from a reference document, not from a saved
            ' document of this form.
            lblLastModified.Text = ""
            'detail 
            TransacObj.Select_Detail_Supplier(dsHeader, txtRefDocNo.Text, "7")
            Seq = 0
            ClearDetailGrid()
            With DetailGrid
                For Each rowDetail In dsHeader.Tables("TransacDetail").Rows
                    Seq = .Rows.Count - 1
                    .Rows.Insert(Seq)
                    .Item(Seq, "ColSeq") = rowDetail("Seq")                                             ' Seq
                    .Item(Seq, "ColItemCode") = rowDetail("ItemCode")                                        ' code of item
                    .Item(Seq, "ColDescription") = rowDetail("ItemDesc")                                        ' Description
                    ' Quantity is converted to the request unit: a RequestQty of 24 with a factor
                    ' of 12 gives 2 in ColQty, while ColStockQty keeps 24.
                    .Item(Seq, "ColQty") = rowDetail("RequestQty") / rowDetail("RequestUnitFactor")          ' Quantity
                    .Item(Seq, "ColStockQty") = rowDetail("RequestQty")          ' Quantity
                    .Item(Seq, "ColUnitName") = rowDetail("UnitName")                                       ' Unit Name
                    .Item(Seq, "ColUnitCode") = rowDetail("RequestUnitCode")                                     ' Unit Code
                    .Item(Seq, "ColUnitFactor") = rowDetail("RequestUnitFactor")                                     ' Unit Factor
                    UnitCode = rowDetail("RequestUnitCode")
                    ItemCode = rowDetail("ItemCode")
                    ' GetItemUnitInfo fills UnitFactor, Price and Cost for the request unit
                    ' through its ByRef arguments. Amount is ColQty times Price, so 2 × 15 gives
                    ' 30.
                    UnitBO_Obj.GetItemUnitInfo(UnitCode, ItemCode, UnitFactor, Price, Cost)
                    .Item(Seq, "ColCost") = Cost                                             ' Cost
                    .Item(Seq, "ColPrice") = Price                                             ' Price
                    Amount = .Item(Seq, "ColQty") * Price
                    .Item(Seq, "ColAmount") = Amount                                          ' Amount
                    Dim onhandBiggestUnit As Integer = 0
                    ' Unlike Display_Document, on-hand stock here is read from lblVanNo and never
                    ' from damaged stock.
                    .Item(Seq, "ColCurrentStock") = StkBO.GetOnhandTotalUnit(lblVanNo.Text, CStr(rowDetail("ItemCode")), onhandBiggestUnit)
                    ' onhandBiggestUnit holds the unit count returned with the on-hand stock; Factor4 0.5 and onhandBiggestUnit 10
                    ' give a current volume of 5.
                    .Item(Seq, "ColCurrentStockVolume") = Convert.ToString(rowDetail("Factor4") * onhandBiggestUnit)          ' Current Volume
                    .Item(Seq, "ColCurrentStockWeight") = Convert.ToString(rowDetail("Weight") * onhandBiggestUnit)          ' Current Weight
                    ' Requisition volume is Factor4 times the quantity in request units, so 0.5 ×
                    ' 2 gives 1. Adding a current volume of 5 gives a total volume of 6. Weight
                    ' works the same way.
                    .Item(Seq, "ColRequisVolume") = rowDetail("Factor4") * (rowDetail("RequestQty") / rowDetail("RequestUnitFactor"))          ' Volume
                    .Item(Seq, "ColTotalVolume") = .Item(Seq, "ColRequisVolume") + .Item(Seq, "ColCurrentStockVolume")         ' Volume 
                    .Item(Seq, "ColRequisWeight") = rowDetail("Weight") * (rowDetail("RequestQty") / rowDetail("RequestUnitFactor"))          ' Weight
                    .Item(Seq, "ColTotalWeight") = .Item(Seq, "ColRequisWeight") + .Item(Seq, "ColCurrentStockWeight")          ' Weight
                    ' Lets the form repaint and respond between rows while each row makes its own
                    ' unit and stock lookups.
                    Application.DoEvents()
                Next
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_RefDoc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Other"

    ''' <summary>
    ''' Sums the requisition volume and weight over rows 1 to Count - 2, which leaves out row 0 and
    ''' the last row. It then adds the current totals read back from the labels. For example, row
    ''' volumes 1 and 2 with a current volume of "5.0000" give "3.0000" and "8.0000".
    ''' </summary>
    Private Sub SumVolume()

        Dim i As Integer

        Dim mRequisVolume As Double = 0
        Dim mVolume As Double = 0
        Dim mRequisWeight As Double = 0
        Dim mWeight As Double = 0


        With DetailGrid
            For i = 1 To .Rows.Count - 2
                mRequisVolume = mRequisVolume + .Item(i, "ColRequisVolume")
                mRequisWeight = mRequisWeight + .Item(i, "ColRequisWeight")
            Next
        End With

        lbTotalRequisVolume.Text = Format(mRequisVolume, "0.0000")
        lbTotalRequisWeight.Text = Format(mRequisWeight, "0.0000")
        mVolume = CV.Double(lbTotalCurrentVolume.Text) + mRequisVolume
        mWeight = CV.Double(lbTotalCurrentWeight.Text) + mRequisWeight
        lbTotalVolume.Text = Format(mVolume, "0.0000")
        lbTotalWeight.Text = Format(mWeight, "0.0000")

    End Sub


    ''' <summary>
    ''' Goes through every stock-on-van row for VanNo and asks StkBO for each item's unit count.
    ''' Each count is multiplied by the item's Factor4 and Weight to build the current totals.
    ''' Errors are shown in a message box and the labels keep their old text.
    ''' </summary>
    Private Function Show_OnVan_Volume(ByVal VanNo As String) As Boolean
        Dim CvwStockOnVan As New StockOnVan
        Try

            Dim DsStockOnVan As DataSet
            Dim RowStockOnVan As DataRow
            Dim getVolume As Double = 0
            Dim getWeight As Double = 0

            Dim productLocal As String
            Dim OnhandQty As Integer
            Dim mChkStockOnVanQty As Integer
            Dim mWeightValue As Double
            Dim mVolumeValue As Double


            'Check Volume
            DsStockOnVan = New DataSet
            DsStockOnVan = CvwStockOnVan.Select_StockOnVan(DsStockOnVan, VanNo)
            For Each RowStockOnVan In DsStockOnVan.Tables("StockOnVan").Rows

                productLocal = CV.String(RowStockOnVan("ItemCode"))
                ' The on-hand quantity is converted to Integer before it is passed to
                ' GetOnhandTotalUnit along with the count to fill.
                OnhandQty = CV.Double(RowStockOnVan("OnhandQty"))
                mWeightValue = CV.Double(RowStockOnVan("Weight"))
                mVolumeValue = CV.Double(RowStockOnVan("Factor4"))

                ' Reset for each item, so a count from the previous item cannot carry over into
                ' this item's total.
                mChkStockOnVanQty = 0

                StkBO.GetOnhandTotalUnit(VanNo, productLocal, OnhandQty, mChkStockOnVanQty)

                ' An item with Factor4 0.5 and a unit count of 10 adds 5 to the volume.
                getVolume = getVolume + CV.Double(mVolumeValue * mChkStockOnVanQty)
                getWeight = getWeight + CV.Double(mWeightValue * mChkStockOnVanQty)


            Next

            ' These labels are what SumVolume later reads as the current-stock totals.
            lbTotalCurrentVolume.Text = getVolume.ToString("0.0000")
            lbTotalCurrentWeight.Text = getWeight.ToString("0.0000")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try
    End Function

#End Region

End Class
