' Loads a stored refund request or an invoice into this form, and totals the grid's volume and
' weight columns. DisplayRequestProduct and Display_CN_Invoice work in the same two steps: a
' header row fills the date, salesperson, customer, warehouse, discount and total controls, and
' then the detail rows rebuild DetailGrid. Both write shared form state such as BranchCode_OB,
' CompanyID_OB and the locked temporary-bill checkbox. The detail rows read values that the header
' step has just set, so the header step must run first. SumVolume reads DetailGrid later and
' writes six summary labels.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports Newtonsoft.Json

Imports GemBox.Spreadsheet


Partial Public Class frmCreateFromCN
    Inherits System.Windows.Forms.Form


#Region "Display Record"
    ''' <summary>
    ''' Returns True only when a header row is found; otherwise the function keeps its default
    ''' False, even when detail rows load. The header and the detail rows load in separate Try
    ''' blocks, so a header failure shows a message and the detail step still runs.
    ''' </summary>
    Private Function DisplayRequestProduct(ByVal iCriteria As String) As Boolean
        ' The wait cursor is put back in the Finally block at the end, whether the load succeeds
        ' or fails.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            Dim dsT As New DataSet
            Dim dsD As New DataSet
            Dim DrT As DataRow
            Dim drD As DataRow
            Dim iRow As Short
            Dim BranchCode As String = ""
            Dim InvNumber As String = ""

            Try
                dsT = TransacObj.Get_PreCN_Header(iCriteria)
                If dsT.Tables("Header").Rows.Count > 0 Then
                    DrT = dsT.Tables("Header").Rows(0)
                    ' An empty RefundDate leaves the date picker at whatever value it already had.
                    If CV.String(DrT.Item("RefundDate")) <> "" Then dtRefDocDate.Value = RevertDateFormat(DrT.Item("RefundDate"))
                    txtSalesNo.Text = DrT.Item("SalesNo")
                    ' This must run before the warehouse lookup, which reads BranchCode after this
                    ' call.
                    Show_SalesInfo(txtSalesNo.Text, True, BranchCode)
                    Show_CustomerInfo(DrT.Item("CustNo"))
                    txtWarehouse.Text = VanObj.Get_WarehouseCode_ByBranch(BranchCode)
                    lblWarehouse.Text = VanObj.Get_WarehouseName(txtWarehouse.Text)
                    ' The "#,##0.00" format adds group separators and two decimals, so 1234.5
                    ' shows as "1,234.50".
                    txtDiscPerH.Text = CV.Double((DrT.Item("DiscPer"))).ToString("#,##0.00")
                    txtDiscBahtH.Text = CV.Double((DrT.Item("DiscBaht"))).ToString("#,##0.00")
                    ' The manual discount and the total bill discount both show the percentage
                    ' discount amount plus the baht discount. For example, DiscPerAmt 15 and
                    ' DiscBaht 5 give "20.00".
                    lblManualDiscount.Text = (CV.Double(DrT.Item("DiscPerAmt")) + CV.Double(DrT.Item("DiscBaht"))).ToString("#,##0.00")
                    lblSubTotal.Text = (CV.Double((DrT.Item("TotalAmount")))).ToString("#,##0.00")
                    lblTotalBillDiscount.Text = (CV.Double(DrT.Item("DiscPerAmt")) + CV.Double(DrT.Item("DiscBaht"))).ToString("#,##0.00")
                    lblBeforeVatTotal.Text = CV.Double(DrT.Item("SubTotal")).ToString("#,##0.00")
                    lblVatTotal.Text = CV.Double(DrT.Item("VatTotal")).ToString("#,##0.00")
                    lblNetTotal.Text = CV.Double(DrT.Item("NetTotal")).ToString("#,##0.00")
                    ' These form-level fields take the header's BranchCode, not the branch that
                    ' Show_SalesInfo returned for the warehouse lookup.
                    BranchCode_OB = CV.String(DrT.Item("BranchCode"))
                    CompanyID_OB = CV.String(DrT.Item("CompanyID"))

                    DisplayRequestProduct = True

                    ' InvNumber is also the fallback invoice number for detail rows below. If
                    ' there is no header or the header step fails, it stays empty.
                    InvNumber = CV.String(DrT.Item("InvNumber"))
                    ' Returned_Bill is only set True here and only cleared by the detail loop.
                    ' Otherwise it keeps the value it had before this call.
                    If Not InvNumber.Equals("") Then Returned_Bill = True

                    ' A VatType of "NV" checks the temporary-bill box. The box is then locked, so
                    ' the user can't change the bill type of a loaded record.
                    If CV.String(DrT.Item("VatType")) = "NV" Then
                        chbTemporaryBill.Checked = True
                    Else
                        chbTemporaryBill.Checked = False
                    End If

                    chbTemporaryBill.Enabled = False
                Else
                    ' With no header row, the header controls are reset and the date falls back to
                    ' today.
                    dtRefDocDate.Value = Today.Date
                    txtWarehouse.Text = ""
                    lblWarehouse.Text = ""
                    txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    BranchCode_OB = ""
                End If

                ' Cleared in both branches, whether or not a header row was found.
                lblLastModified.Text = ""
            Catch ex As Exception
                MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


            Try
                dsD = TransacObj.Get_PreCN_DetailByDocNo(iCriteria)
                ' The grid is cleared only after the detail query returns, so if the query throws,
                ' the old rows stay on screen.
                ClearDetailGrid()

                Dim Seq As Integer = 1

                With DetailGrid
                    For Each drD In dsD.Tables("Detail").Rows
                        ' Each row is inserted at Count-1, just before the grid's last row, so
                        ' that row stays last. For example, with rows 0 and 1 the new row goes in
                        ' at 1 and the old last row moves to 2.
                        iRow = .Rows.Count - 1
                        .Rows.Insert(iRow)

                        ' RefundQty is in stock units. ColReturnQty divides it by UnitFactor, so
                        ' 24 with factor 12 shows 2, while ColStockQty keeps 24.
                        Dim RefundQty As Integer = CV.Integer(drD("RefundQty"))
                        Dim ReturnedQty As Integer = CV.Integer(drD.Item("ReturnedQty"))
                        Dim BALANCE As Integer = RefundQty - ReturnedQty

                        .Item(iRow, "ColSeq") = Seq
                        .Item(iRow, "ColItemCode") = drD("ItemCode")
                        .Item(iRow, "ColDescription") = drD("ItemDesc")
                        .Item(iRow, "ColReturnQty") = RefundQty / drD("UnitFactor")
                        .Item(iRow, "ColStockQty") = RefundQty
                        .Item(iRow, "ColUnitName") = drD.Item("UnitName")
                        .Item(iRow, "ColUnitCode") = drD.Item("UnitCode")
                        .Item(iRow, "ColUnitFactor") = drD.Item("UnitFactor")
                        ' Request rows carry zero cost and zero item discount. Price and the
                        ' amounts are copied from the stored row as they are.
                        .Item(iRow, "ColCost") = 0
                        .Item(iRow, "ColPrice") = CV.Double((drD.Item("Price")))
                        .Item(iRow, "ColRTypeCode") = CV.String(drD("RTypeCode"))
                        .Item(iRow, "ColAmount") = CV.Double((drD.Item("Amount")))
                        .Item(iRow, "ColItemDisc") = 0
                        .Item(iRow, "ColNetAmount") = CV.Double((drD.Item("NetAmount")))
                        .Item(iRow, "ColAvgDiscPer") = CV.Double((drD.Item("AvgDiscPerAmt")))
                        .Item(iRow, "ColAvgDiscBaht") = CV.Double((drD.Item("AvgDiscBaht")))
                        .Item(iRow, "ColVatAmount") = CV.Double(drD.Item("VatAmount"))
                        ' ColOB_Seq keeps the stored detail Seq, while ColSeq numbers the rows
                        ' from 1 in the order they were read.
                        .Item(iRow, "ColOB_Seq") = CV.String(drD("Seq"))
                        .Item(iRow, "ColReturnType") = CV.String(drD("RTypeCode")) & "-" & TransacObj.Get_ReturnType_Description(CV.String(drD("RTypeCode")))

                        ' A row with no reference invoice takes the header's InvNumber and a blank
                        ' invoice date.
                        If CV.String(drD("RefInvNo")).Equals("") Then
                            .Item(iRow, "ColInvoiceNo") = InvNumber
                            .Item(iRow, "ColInvDate") = ""
                        Else
                            .Item(iRow, "ColInvoiceNo") = CV.String(drD("RefInvNo"))
                            .Item(iRow, "ColInvDate") = CV.String(drD("RefInvDate"))
                        End If

                        ' Any row with an empty RefInvDate clears Returned_Bill. Editing is
                        ' therefore locked only when the header has an invoice number and every
                        ' row has a reference date.
                        If CV.String(drD("RefInvDate")).Equals("") Then Returned_Bill = False

                        .Item(iRow, "ColVatRate") = Sys_VatRate

                        Seq += 1
                        ' DoEvents lets pending window messages run between rows, which keeps the
                        ' form responsive during a long load.
                        Application.DoEvents()
                    Next

                End With

            Catch ex As Exception
                ' Runtime error 91 (object variable not set) ends the detail step without a
                ' message. Any other error is shown.
                If Err.Number = 91 Then Exit Try
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' Nothing in this method enables these controls again; it only disables them when the
            ' flag is still True.
            If Returned_Bill Then
                btnEditItem.Enabled = False
                btnDeleteItem.Enabled = False
                pnlManualDiscountH.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Follows the same header-then-detail pattern as DisplayRequestProduct, but reads invoice
    ''' records. The location may be a van instead of a warehouse, and the discounts include
    ''' customer and shop-type amounts. Each row gets the default return type and the form's
    ''' reference document number and date. Returns True only when a header row is found.
    ''' </summary>
    Private Function Display_CN_Invoice(ByVal iCriteria As String) As Boolean
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            Dim dsT As New DataSet
            Dim dsD As New DataSet
            Dim DrT As DataRow
            Dim drD As DataRow
            Dim iRow As Short
            Dim BranchCode As String = ""
            Dim TotalBeforeDisc As Double = 0
            Dim TotalDisc As Double = 0
            Dim TotalAfterDisc As Double = 0
            Dim VatTotal As Double = 0
            Dim NetTotal As Double = 0

            Try
                dsT = TransacObj.Get_PreCN_Invoice_Header(iCriteria)
                If dsT.Tables("Header").Rows.Count > 0 Then
                    DrT = dsT.Tables("Header").Rows(0)
                    If CV.String(DrT.Item("DocDate")) <> "" Then dtRefDocDate.Value = RevertDateFormat(DrT.Item("DocDate"))
                    txtSalesNo.Text = DrT.Item("SalesNo")
                    Show_SalesInfo(txtSalesNo.Text, True, BranchCode)
                    Show_CustomerInfo(DrT.Item("CustNo"))
                    ' When IsWarehouse returns 1, the warehouse comes from the branch found by
                    ' Show_SalesInfo. Otherwise the VanNo itself is shown and the label switches
                    ' to the translated "Van :" text.
                    If VanObj.IsWarehouse(DrT.Item("VanNo")) = 1 Then
                        txtWarehouse.Text = VanObj.Get_WarehouseCode_ByBranch(BranchCode)
                        lblWarehouse.Text = VanObj.Get_WarehouseName(txtWarehouse.Text)
                    Else
                        txtWarehouse.Text = DrT.Item("VanNo")
                        lblWarehouse.Text = VanObj.GetVanDesc(txtWarehouse.Text)
                        labelWH.Text = LanguageRM.Get_Language("Van :")
                    End If

                    TotalBeforeDisc = CV.Double(DrT.Item("TotalBeforeDisc"))
                    ' The total discount adds four header amounts. For example, 10 + 5 + 3 + 2
                    ' gives TotalDisc 20.
                    TotalDisc = CV.Double(DrT.Item("DiscPerAmt")) + CV.Double(DrT.Item("DiscBaht")) + CV.Double(DrT.Item("CustDisc")) + CV.Double(DrT.Item("ShopTypeDisc"))
                    TotalAfterDisc = CV.Double(DrT.Item("TotalAfterDisc"))
                    VatTotal = CV.Double(DrT.Item("VatTotal"))
                    NetTotal = CV.Double(DrT.Item("NetTotal"))

                    txtDiscPerH.Text = CV.Double((DrT.Item("DiscPer"))).ToString("#,##0.00")
                    ' The baht box leaves out the percentage amount, so the same example shows 5 +
                    ' 3 + 2 = "10.00".
                    txtDiscBahtH.Text = (CV.Double((DrT.Item("DiscBaht"))) + CV.Double(DrT.Item("CustDisc")) + CV.Double(DrT.Item("ShopTypeDisc"))).ToString("#,##0.00")
                    lblManualDiscount.Text = TotalDisc.ToString("#,##0.00")
                    lblSubTotal.Text = TotalBeforeDisc.ToString("#,##0.00")
                    lblTotalBillDiscount.Text = TotalDisc.ToString("#,##0.00")
                    ' The before-VAT label takes the header's TotalAfterDisc directly rather than
                    ' working it out from the other totals.
                    lblBeforeVatTotal.Text = TotalAfterDisc.ToString("#,##0.00")
                    lblVatTotal.Text = VatTotal.ToString("#,##0.00")
                    lblNetTotal.Text = NetTotal.ToString("#,##0.00")
                    BranchCode_OB = CV.String(DrT.Item("BranchCode"))
                    CompanyID_OB = CV.String(DrT.Item("CompanyID"))

                    Display_CN_Invoice = True

                    If CV.String(DrT.Item("VatType")) = "NV" Then
                        chbTemporaryBill.Checked = True
                    Else
                        chbTemporaryBill.Checked = False
                    End If

                    chbTemporaryBill.Enabled = False
                Else
                    dtRefDocDate.Value = Today.Date
                    txtWarehouse.Text = ""
                    lblWarehouse.Text = ""
                    txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    BranchCode_OB = ""
                End If

                lblLastModified.Text = ""
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Display_CN_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Try
                dsD = TransacObj.Get_PreCN_Invoice_Detail(iCriteria)
                ClearDetailGrid()

                Dim RTypeCode_Def As String = ""
                ' The default return type comes from Get_ReturnType_Code(1), with "G" used when
                ' that call returns an empty string. Every row in the loop gets this same code.
                RTypeCode_Def = TransacObj.Get_ReturnType_Code(1) 'Default 
                If RTypeCode_Def.Equals("") Then RTypeCode_Def = "G"

                Dim Amount As Double = 0
                Dim ItemDisc As Double = 0
                Dim AvgDiscComboSet As Double = 0
                Dim Seq As Integer = 1

                Dim STOCK_QTY As Integer

                With DetailGrid
                    Dim LeanQty As Integer = 0
                    For Each drD In dsD.Tables("Detail").Rows
                        iRow = .Rows.Count - 1
                        .Rows.Insert(iRow)

                        ' Qty is copied into both LeanQty and STOCK_QTY. ColReturnQty divides it
                        ' by UnitFactor, so 30 with factor 6 shows 5.
                        LeanQty = CV.Integer(drD("Qty"))
                        STOCK_QTY = LeanQty

                        Amount = CV.Double(drD("Amount"))
                        ' The item discount sums four per-row discount columns. For example, 2 + 1
                        ' + 0.5 + 0 gives 3.5.
                        ItemDisc = CV.Double(drD("ItemDisc")) + CV.Double(drD("AvgGroupDisc")) + CV.Double(drD("FreeItemDisc")) + CV.Double(drD("FreeAvgGroupDisc"))

                        ' AvgDiscComboSet goes through LANRERO.CRound with 2 and is then taken off
                        ' Amount. For example, Amount 100 and 12.5 give ColAmount 87.5.
                        AvgDiscComboSet = LANRERO.CRound(CV.Double(drD("AvgDiscComboSet")), 2)

                        .Item(iRow, "ColSeq") = Seq
                        .Item(iRow, "ColItemCode") = drD("ItemCode")
                        .Item(iRow, "ColDescription") = drD("ItemDesc")
                        .Item(iRow, "ColReturnQty") = STOCK_QTY / drD("UnitFactor")
                        .Item(iRow, "ColStockQty") = LeanQty
                        .Item(iRow, "ColUnitName") = drD.Item("UnitName")
                        .Item(iRow, "ColUnitCode") = drD.Item("UnitCode")
                        .Item(iRow, "ColUnitFactor") = drD.Item("UnitFactor")
                        .Item(iRow, "ColCost") = CV.Double(drD("Cost"))
                        .Item(iRow, "ColPrice") = CV.Double(drD.Item("Price"))
                        .Item(iRow, "ColAmount") = Amount - AvgDiscComboSet
                        .Item(iRow, "ColItemDisc") = ItemDisc
                        .Item(iRow, "ColNetAmount") = CV.Double((drD.Item("NetAmount")))
                        .Item(iRow, "ColAvgDiscPer") = CV.Double((drD.Item("AvgDiscPer")))
                        .Item(iRow, "ColAvgDiscBaht") = CV.Double((drD.Item("AvgDiscBaht")))
                        .Item(iRow, "ColVatAmount") = CV.Double(drD.Item("VatAmount"))
                        .Item(iRow, "ColOB_Seq") = CV.String(drD("Seq"))
                        .Item(iRow, "ColRTypeCode") = RTypeCode_Def
                        .Item(iRow, "ColReturnType") = RTypeCode_Def & "-" & TransacObj.Get_ReturnType_Description(RTypeCode_Def)
                        ' The invoice number and date come from the form, not from the row.
                        ' dtRefDocDate was set from the header's DocDate above, or to today when
                        ' no header row was found.
                        .Item(iRow, "ColInvoiceNo") = txtRefDocNo.Text.Trim
                        .Item(iRow, "ColInvDate") = CV.StringDateEN(dtRefDocDate.Value)
                        .Item(iRow, "ColVatRate") = Sys_VatRate

                        Seq += 1
                        Application.DoEvents()
                    Next

                End With

                ' After the rows load, the item entry controls are emptied, the edit item code is
                ' cleared and IsModified is set True.
                LoadedForm = False
                txtQty.Text = ""
                lbItemDesc.Text = ""
                txtPrice.Text = ""
                txtItemCode.Text = ""
                ComboUnit.DataSource = Nothing
                _Edit_ItemCode = ""
                IsModified = True
            Catch ex As Exception
                If Err.Number = 91 Then Exit Try
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        Catch ex As Exception
            MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function

#End Region


    ''' <summary>
    ''' Sums six volume and weight columns over rows 1 to Count-2, which leaves out row 0 and the
    ''' last row. With 5 rows, rows 1 to 3 are summed. With fewer than 3 rows the loop doesn't run,
    ''' and every label shows "0.0000".
    ''' </summary>
    Private Sub SumVolume()
        Dim Row As Integer
        Dim TotalCurrentStockVolume As Double = 0
        Dim TotalRequisVolume As Double = 0
        Dim TotalVolume As Double = 0
        Dim TotalCurrentStockWeight As Double = 0
        Dim TotalRequisWeight As Double = 0
        Dim TotalWeight As Double = 0

        With DetailGrid
            For Row = 1 To .Rows.Count - 2
                TotalCurrentStockVolume = TotalCurrentStockVolume + .Item(Row, "ColCurrentStockVolume")
                TotalRequisVolume = TotalRequisVolume + .Item(Row, "ColRequisVolume")
                TotalVolume = TotalVolume + .Item(Row, "ColTotalVolume")
                TotalCurrentStockWeight = TotalCurrentStockWeight + .Item(Row, "ColCurrentStockWeight")
                TotalRequisWeight = TotalRequisWeight + .Item(Row, "ColRequisWeight")
                TotalWeight = TotalWeight + .Item(Row, "ColTotalWeight")
            Next
        End With

        lbTotalCurrentVolume.Text = Format(TotalCurrentStockVolume, "0.0000")
        lbTotalRequisVolume.Text = Format(TotalRequisVolume, "0.0000")
        lbTotalVolume.Text = Format(TotalVolume, "0.0000")
        lbTotalCurrentWeight.Text = Format(TotalCurrentStockWeight, "0.0000")
        lbTotalRequisWeight.Text = Format(TotalRequisWeight, "0.0000")
        lbTotalWeight.Text = Format(TotalWeight, "0.0000")

        ' The total is rebuilt from the current stock label, which has already been rounded to
        ' four places, plus the raw requisition sum. For example, 1.23456 becomes "1.2346", and
        ' adding 0.5 gives 1.7346. This replaces the summed ColTotalVolume shown above.
        TotalVolume = CV.Double(lbTotalCurrentVolume.Text) + TotalRequisVolume
        ' The weight total is rebuilt in the same way as volume, from the rounded current-weight
        ' label plus the raw requisition weight.
        TotalWeight = CV.Double(lbTotalCurrentWeight.Text) + TotalRequisWeight

        lbTotalVolume.Text = Format(TotalVolume, "0.0000")
        lbTotalWeight.Text = Format(TotalWeight, "0.0000")


    End Sub


End Class
