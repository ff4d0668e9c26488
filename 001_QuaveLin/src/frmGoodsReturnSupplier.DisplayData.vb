' Loads a goods-return-to-supplier document into the form and keeps its volume and weight totals
' current. Display_Document reads an existing document's header, detail lines and return type, and
' locks editing once the status is not "N" or stock has been updated. Display_RefDoc instead
' builds the lines from a referenced "B" document, pricing each one and computing its volume and
' weight. Lines are always inserted before the grid's last row, and SumVolume skips row 0 and that
' last row. SumVolume adds to the current-stock labels, so Show_OnVan_Volume must fill those
' labels first.
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmGoodsReturnSupplier
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' If no header row comes back, an alert is shown and the method returns before the grid is
    ''' touched, so the previous lines stay on screen.
    ''' </summary>
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)
        Dim HeaderDS, DetailDS, ItemDS As DataSet
        Dim HeaderRow, DetailRow As DataRow
        Dim I As Short

        HeaderDS = New DataSet
        DetailDS = New DataSet
        ItemDS = New DataSet

        HeaderDS = TransacObj.GetTransacHeaderByDocNo(DocumentNo, TransactionType)
        If HeaderDS.Tables("TransacHeader").Rows.Count > 0 Then

            HeaderRow = HeaderDS.Tables("TransacHeader").Rows(0)

            ' Any status other than "N" makes the form read-only except printing. Here a null
            ' UpdateStk simply shows "No".
            If HeaderRow("DocStatus") <> "N" Then
                If Not IsDBNull(HeaderRow("UpdateStk")) AndAlso CBool(HeaderRow("UpdateStk")) Then
                    lblUpdateStk.Text = "Yes"

                Else
                    lblUpdateStk.Text = "No"

                End If

                ' If document status is not NEW(N) then disable all controls (But can able to print document)
                DTPDocDate.Enabled = False
                pnlRef.Enabled = False
                pnlSupplier.Enabled = False
                pnlWarehouse.Enabled = False
                pnlReturn.Enabled = False

                gbProduct.Enabled = False
                btnEditItem.Enabled = False
                btnDeleteItem.Enabled = False
                btnApproved.Enabled = False
                btnApproved.Visible = False

                gbStockStatus.Enabled = False
                btnUpdateStk.Enabled = False
            Else
                ' For a new document with a null UpdateStk the label is not written, so the check
                ' below sees whatever text the label already held.
                If Not IsDBNull(HeaderRow("UpdateStk")) Then
                    If CBool(HeaderRow("UpdateStk")) Then
                        lblUpdateStk.Text = "Yes"

                        'If Update Stock is yes, then disable all controls from this page.
                        DTPDocDate.Enabled = False
                        pnlRef.Enabled = False
                        pnlSupplier.Enabled = False
                        pnlWarehouse.Enabled = False
                        pnlReturn.Enabled = False

                        gbProduct.Enabled = False
                        btnEditItem.Enabled = False
                        btnDeleteItem.Enabled = False
                        btnApproved.Enabled = False
                        btnApproved.Visible = False

                        gbStockStatus.Enabled = False
                        btnUpdateStk.Enabled = False
                    Else
                        lblUpdateStk.Text = "No"
                    End If
                End If

                ' For a new document, only a "No" label re-enables the stock-status group and its
                ' button.
                If lblUpdateStk.Text = "Yes" Then
                    ' If Update Stock = True then system will create document but never accept invoice list from PDA
                    ' that mean user will not able to change anything in BO.
                    ' This flag is accept from PDA
                    gbStockStatus.Enabled = False
                    gbStockStatus.Enabled = False
                Else
                    gbStockStatus.Enabled = True
                    btnUpdateStk.Enabled = True
                End If
            End If

            lblLastModified.Text = TransacObj.GetTransac_Modified(DocumentNo, TransactionType)

            lblDocNo.Text = CStr(HeaderRow("DocNo"))
            ' The stored date is passed through RevertDateFormat before it reaches the picker.
            DTPDocDate.Value = RevertDateFormat(HeaderRow("DocDate"))
            txtRefDocNo.Text = HeaderRow("RefNo")
            If Not IsDBNull(HeaderRow("RefDate")) Then
                ' A null or empty RefDate leaves dtRefDocDate holding its previous value.
                If CV.String(HeaderRow("RefDate")) <> "" Then
                    dtRefDocDate.Value = RevertDateFormat(HeaderRow("RefDate"))
                End If
            End If

            lblDocStatus.Text = ShowDocStatusDesc(CChar(HeaderRow("DocStatus")))

            ' Stored totals are shown with four decimals. When stock is not updated and the volume
            ' check is on, they are recomputed further down.
            lbTotalCurrentVolume.Text = Format(HeaderRow("TotalCurrentStockVolume"), "0.0000")
            lbTotalRequisVolume.Text = Format(HeaderRow("TotalRequisVolume"), "0.0000")
            lbTotalVolume.Text = Format(HeaderRow("TotalVolume"), "0.0000")
            lbTotalCurrentWeight.Text = Format(HeaderRow("TotalCurrentStockWeight"), "0.0000")
            lbTotalRequisWeight.Text = Format(HeaderRow("TotalRequisweight"), "0.0000")
            lbTotalWeight.Text = Format(HeaderRow("GrandTotalWeight"), "0.0000")

            ' The header's VanNo fills the supplier box and FromVanNo the warehouse box.
            ' Display_RefDoc maps these two columns the other way round.
            txtSupplier.Text = HeaderRow("VanNo")
            txtWarehouse.Text = HeaderRow("FromVanNo")

            Show_Supplier(txtSupplier.Text)
            Show_Warehouse(txtWarehouse.Text)

            txtNote.Text = HeaderRow("Note")

        Else
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Cannot open the document."), "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        Call ClearDetailGrid()
        DetailDS = TransacObj.GetTransacDetailByDocNo(DocumentNo, TransactionType)

        For Each DetailRow In DetailDS.Tables("TransacDetail").Rows
            With DetailGrid
                ' Inserting at Rows.Count - 1 pushes the last row down. With rows 0 and 1, the
                ' line goes in at 1 and the old row 1 moves to 2.
                I = .Rows.Count - 1
                .Rows.Insert(I)
                .Item(I, "ColSeq") = DetailRow("Seq")
                .Item(I, "ColItemCode") = DetailRow("ItemCode")
                .Item(I, "ColDescription") = DetailRow("ItemDesc")
                .Item(I, "ColCurrentStock") = DetailRow("CurrentStock")
                .Item(I, "ColSuggestQty") = DetailRow("SuggestQty")
                .Item(I, "ColQty") = DetailRow("KeyInQty")
                .Item(I, "ColStockQty") = DetailRow("Qty")
                .Item(I, "ColUnitName") = DetailRow("UnitName")
                .Item(I, "ColUnitCode") = DetailRow("UnitCode")
                .Item(I, "ColUnitFactor") = DetailRow("UnitFactor")
                .Item(I, "ColCost") = DetailRow("Cost")
                .Item(I, "ColPrice") = DetailRow("Price")
                .Item(I, "ColAmount") = DetailRow("Amount")
                .Item(I, "ColCurrentStockVolume") = DetailRow("CurrentStockVolume")
                .Item(I, "ColRequisVolume") = DetailRow("RequisVolume")
                .Item(I, "ColTotalVolume") = DetailRow("TotalVolume")
                .Item(I, "ColCurrentStockWeight") = DetailRow("CurrentStockWeight")
                .Item(I, "ColRequisWeight") = DetailRow("RequisWeight")
                .Item(I, "ColTotalWeight") = DetailRow("TotalWeight")
            End With
        Next

        ' Shows the count of every row except the last. For example, 5 grid rows give "4".
        lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)
        If lblUpdateStk.Text = "No" Then
            ' Only when the config value is exactly "1". The on-van totals are loaded first,
            ' because SumVolume adds the line totals onto those labels.
            If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then
                Show_OnVan_Volume(lblWarehouse.Text)

                Call SumVolume()
            End If
        End If
        Dim ReturnType As String
        ' "G" selects a normal return and "B" a damaged one. Any other value clears both radios
        ' and warns the user.
        ReturnType = TransacObj.Get_Detail_ReturnType(DocumentNo, TransactionType).ToUpper

        If ReturnType = "G" Then
            rdoReturnNormal.Checked = True
        ElseIf ReturnType = "B" Then
            rdoReturnDamage.Checked = True
        Else
            rdoReturnNormal.Checked = False
            rdoReturnDamage.Checked = False
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid Return Types Data.!!!"), "ReturnType", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Reads header and detail of txtRefDocNo as type "B" into one DataSet. A found header fills
    ''' the fields and locks the supplier and warehouse panels. Otherwise the fields are reset and
    ''' the panels unlocked, and detail lines are loaded in both cases.
    ''' </summary>
    Private Sub Display_RefDoc()
        Dim DS As DataSet
        Dim DR As DataRow
        Dim R As Integer
        Try
            DS = New DataSet
            TransacObj.Select_Header_Supplier(DS, txtRefDocNo.Text, "B")
            If DS.Tables("TransacHeader").Rows.Count > 0 Then
                DR = DS.Tables("TransacHeader").Rows(0)

                dtRefDocDate.Value = RevertDateFormat(DR("RefDate"))
                txtSupplier.Text = CV.String(DR("FromVanNo"))
                txtWarehouse.Text = CV.String(DR("VanNo"))
                txtNote.Text = CV.String(DR("Note"))
                Show_Supplier(txtSupplier.Text)
                Show_Warehouse(txtWarehouse.Text)
                pnlSupplier.Enabled = False
                pnlWarehouse.Enabled = False
            Else
                dtRefDocDate.Value = Today.Date
                txtSupplier.Text = ""
                txtWarehouse.Text = ""
                txtNote.Text = ""
                Show_Supplier(txtSupplier.Text)
                Show_Warehouse(txtWarehouse.Text)
                pnlSupplier.Enabled = True
                pnlWarehouse.Enabled = True
            End If
            lblLastModified.Text = ""

            ' The detail table is added to the same DataSet that already holds TransacHeader.
            TransacObj.Select_Detail_Supplier(DS, txtRefDocNo.Text, "B")
            R = 0
            Dim Price As Double
            Dim Cost As Double
            Dim Amount As Double
            Dim iPriceUnit As Double


            ClearDetailGrid()
            With DetailGrid
                For Each DR In DS.Tables("TransacDetail").Rows
                    R = .Rows.Count - 1
                    .Rows.Insert(R)
                    .Item(R, "ColSeq") = DR("Seq")
                    .Item(R, "ColItemCode") = DR("ItemCode")
                    .Item(R, "ColDescription") = DR("ItemDesc")
                    ' Quantity in the requested unit is the base quantity divided by the unit
                    ' factor. RequestQty 24 with factor 12 gives 2, while ColStockQty keeps 24.
                    .Item(R, "ColQty") = DR("RequestQty") / DR("RequestUnitFactor")
                    .Item(R, "ColStockQty") = DR("RequestQty")
                    .Item(R, "ColUnitName") = DR("UnitName")
                    .Item(R, "ColUnitCode") = DR("RequestUnitCode")
                    .Item(R, "ColUnitFactor") = DR("RequestUnitFactor")

                    ' Price and Cost come from the unit record for this item and request unit, not
                    ' from the reference document.
                    UnitBO_Obj.GetItemUnitInfo(CStr(DR("RequestUnitCode")), CStr(DR("ItemCode")), iPriceUnit, Price, Cost)


                    .Item(R, "ColCost") = Cost

                    .Item(R, "ColPrice") = Price
                    ' Amount uses the request-unit quantity. For example, 2 × 15.50 gives 31.00.
                    Amount = .Item(R, "ColQty") * Price
                    .Item(R, "ColAmount") = Amount

                    'Show Current Stock
                    Dim onHand As Integer
                    ' onHand is reset for each line before the stock lookup supplies the count
                    ' used for volume and weight below.
                    onHand = 0
                    .Item(R, "ColCurrentStock") = StkBO.GetOnhandTotalUnit(lblWarehouse.Text, DR("ItemCode"), onHand)

                    ' Current-stock volume and weight are stored as strings.
                    .Item(R, "ColCurrentStockVolume") = Convert.ToString(DR("Factor4") * onHand)
                    .Item(R, "ColCurrentStockWeight") = Convert.ToString(DR("Weight") * onHand)
                    ' Requested volume is Factor4 times the request-unit quantity. For example,
                    ' 0.5 × (24 / 12) gives 1.0. Weight is computed the same way further down.
                    .Item(R, "ColRequisVolume") = DR("Factor4") * (DR("RequestQty") / DR("RequestUnitFactor"))
                    ' The current-stock cell holds a string, so the late-bound + converts it to a
                    ' number and adds rather than joins text.
                    .Item(R, "ColTotalVolume") = .Item(R, "ColRequisVolume") + .Item(R, "ColCurrentStockVolume")
                    .Item(R, "ColRequisWeight") = DR("Weight") * (DR("RequestQty") / DR("RequestUnitFactor"))
                    .Item(R, "ColTotalWeight") = .Item(R, "ColRequisWeight") + .Item(R, "ColCurrentStockWeight")
                    ' Lets the UI repaint during long loads. Other queued events can also run
                    ' before the grid is complete.
                    Application.DoEvents()
                Next
            End With
        Catch ex As Exception
            ' On any error the message is shown, and lines already inserted stay in the grid.
            MessageBox.Show(ex.Message, "Display_RefDoc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The return type can be changed only while the grid holds just row 0 and the bottom row. Once lines are added
    ''' it is locked.
    ''' </summary>
    Private Sub Enable_Return()
        If DetailGrid.Rows.Count > 2 Then
            pnlReturn.Enabled = False
        Else
            pnlReturn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Requested volume and weight are summed over the real lines only. The grand total is the
    ''' current-stock label plus that sum, so repeated calls do not accumulate. For example, current
    ''' 10.0000 plus lines of 1.5 and 2.5 gives requested 4.0000 and total 14.0000.
    ''' </summary>
    Private Sub SumVolume()
        Dim I As Integer
        Dim TotalReqVolume As Double = 0
        Dim TotalCurrentVolume As Double = 0
        Dim TotalReqWeight As Double = 0
        Dim TotalCurrentWeight As Double = 0

        With DetailGrid
            ' Row 0 and the last row are excluded. With two or fewer rows the loop does not run
            ' and the requested totals are 0.
            For I = 1 To .Rows.Count - 2
                TotalReqVolume = TotalReqVolume + .Item(I, "ColRequisVolume")
                TotalReqWeight = TotalReqWeight + .Item(I, "ColRequisWeight")
            Next
        End With

        lbTotalRequisVolume.Text = Format(TotalReqVolume, "0.0000")

        lbTotalRequisWeight.Text = Format(TotalReqWeight, "0.0000")

        ' No need because current volumn will load while load on-van by product
        TotalCurrentVolume = CV.Double(lbTotalCurrentVolume.Text) + TotalReqVolume

        TotalCurrentWeight = CV.Double(lbTotalCurrentWeight.Text) + TotalReqWeight

        lbTotalVolume.Text = Format(TotalCurrentVolume, "0.0000")
        lbTotalWeight.Text = Format(TotalCurrentWeight, "0.0000")

    End Sub

    ''' <summary>
    ''' For every stock row of the van, takes the on-hand unit count and adds Factor4 × count to
    ''' volume and Weight × count to weight. The results go to the current-stock labels. The Boolean
    ''' result is not used here.
    ''' </summary>
    Private Function Show_OnVan_Volume(ByVal VanNo As String) As Boolean
        Dim DS As DataSet
        Dim iItemCode As String
        Dim QtyInCase As Integer
        Dim Weight As Double
        Dim Volume As Double
        Dim OnhandQty As Integer

        Dim TotalVolume As Double = 0
        Dim TotalWeight As Double = 0

        Dim StockOnVanObj As New StockOnVan

        Try

            DS = New DataSet
            DS = StockOnVanObj.Select_StockOnVan(DS, VanNo)


            For Each DR As DataRow In DS.Tables("StockOnVan").Rows

                iItemCode = CV.String(DR("ItemCode"))
                ' The Double is narrowed to Integer on assignment, so a fractional quantity is
                ' rounded.
                QtyInCase = CV.Double(DR("OnhandQty"))
                Weight = CV.Double(DR("Weight"))
                Volume = CV.Double(DR("Factor4"))

                ' Reset for each item, so an item whose lookup yields nothing adds zero.
                OnhandQty = 0
                StkBO.GetOnhandTotalUnit(VanNo, iItemCode, QtyInCase, OnhandQty)
                TotalVolume = TotalVolume + CV.Double(Volume * OnhandQty)
                TotalWeight = TotalWeight + CV.Double(Weight * OnhandQty)

            Next

            lbTotalCurrentVolume.Text = TotalVolume.ToString("0.0000")
            lbTotalCurrentWeight.Text = TotalWeight.ToString("0.0000")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try
    End Function

    ''' <summary>
    ''' Does the same calculation as Show_OnVan_Volume, but hands the totals back through ByRef
    ''' arguments without touching any labels. They are zeroed first, so an error partway leaves
    ''' partial sums.
    ''' </summary>
    Private Function Get_OnVan_Volume(ByVal VanNo As String, ByRef TotalVolume As Double, ByRef TotalWeight As Double) As Boolean
        Dim DS As DataSet
        Dim iItemCode As String
        Dim QtyInCase As Integer
        Dim Weight As Double
        Dim Volume As Double
        Dim OnhandQty As Integer

        Dim StockOnVanObj As New StockOnVan
        Try
            TotalVolume = 0
            TotalWeight = 0


            DS = New DataSet
            DS = StockOnVanObj.Select_StockOnVan(DS, VanNo)


            For Each DR As DataRow In DS.Tables("StockOnVan").Rows

                iItemCode = CV.String(DR("ItemCode"))
                QtyInCase = CV.Double(DR("OnhandQty"))
                Weight = CV.Double(DR("Weight"))
                Volume = CV.Double(DR("Factor4"))

                OnhandQty = 0
                StkBO.GetOnhandTotalUnit(VanNo, iItemCode, QtyInCase, OnhandQty)
                TotalVolume = TotalVolume + CV.Double(Volume * OnhandQty)
                TotalWeight = TotalWeight + CV.Double(Weight * OnhandQty)

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try
    End Function

    ''' <summary>
    ''' Loads the item's units into ComboUnit first, because the price lookup reads
    ''' ComboUnit.SelectedValue. An active item fills the entry labels. A cancelled item clears them
    ''' and warns, while an unknown item clears them silently. NewRecord is set on every path,
    ''' including after an error.
    ''' </summary>
    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim RecProduct As New Product.ProductType
        Dim iStock As Integer = 0
        Try
            UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, iItemCode)
            RecProduct = ProdObj.GetProduct(iItemCode)
            If RecProduct.IsRecord Then
                ' Only IsCancel "0" counts as an active item. Anything else is treated as held.
                If CStr(RecProduct.IsCancel) = "0" Then
                    lbItemDesc.Text = RecProduct.ItemDesc


                    lbPrice.Text = UnitBO_Obj.GetItemUnitPrice(ComboUnit.SelectedValue, RecProduct.ItemCode)

                    If IsDBNull(RecProduct.Factor4) Then
                        ' A null volume shows "0" unformatted, not "0.0000".
                        lbItemVolume.Text = 0
                    Else
                        lbItemVolume.Text = Format(RecProduct.Factor4, "0.0000")
                    End If

                    If IsDBNull(RecProduct.Weight) Then
                        lbItemWeight.Text = 0
                    Else
                        lbItemWeight.Text = Format(RecProduct.Weight, "0.0000")
                    End If

                    ' A damaged return checks damaged stock in the chosen warehouse instead of
                    ' on-hand stock.
                    If rdoReturnDamage.Checked = True Then
                        lbCurrentStock.Text = StkBO.Get_Damage_TotalUnit(txtWarehouse.Text, RecProduct.ItemCode, iStock)
                    Else
                        lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, RecProduct.ItemCode, iStock)
                    End If
                    ' iStock is the count from the stock call just above. Factor4 × iStock is
                    ' shown unformatted.
                    lbCurrentVolume.Text = Convert.ToString(RecProduct.Factor4 * iStock)
                    lbCurrentWeight.Text = Convert.ToString(RecProduct.Weight * iStock)


                    GetProductRecord = True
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

                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item is invalid or it is hold."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    GetProductRecord = False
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

                GetProductRecord = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs after success, rejection or an exception alike.
        NewRecord = True

    End Function

End Class
