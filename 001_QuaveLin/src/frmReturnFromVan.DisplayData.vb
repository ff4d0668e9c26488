' Fills the return-from-van form from stored data and keeps its van load totals current.
' Display_Document opens a saved document: it reads the header, decides which panels and buttons
' can be used from the status, stock-update and approval flags, copies the header fields, loads
' the detail rows into DetailGrid and selects the return type. Display_RefDoc instead builds a new
' document from a reference document, pricing each line and computing its stock and requisition
' volume and weight. Both call Show_Warehouse and Show_SalesInfo before loading the grid, and
' Show_SalesInfo chains to Show_VanInfo. SumVolume adds grid sums to the current-stock totals that
' Show_OnVan_Volume writes, so it must run after that call.
Imports QuaveLin.CommVar
Imports QuaveLin.CommFunc
Imports QuaveLin.DataModule
Imports QuaveLin.MessageAlert
Partial Public Class frmReturnFromVan
    Inherits System.Windows.Forms.Form

#Region "Display Data"

    ''' <summary>
    ''' Opens a saved document by number and transaction type. If no header row comes back, it warns
    ''' and leaves before touching the grid, and the Finally block still restores the cursor. Any
    ''' exception is shown with the method name as its caption.
    ''' </summary>
    Private Sub Display_Document(ByVal DocumentNo As String, ByVal TransactionType As String)
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim ds As New DataSet
            Dim dt As New DataSet
            Dim DtRef As New DataSet

            ds = TransacObj.GetTransacHeaderByDocNo(DocumentNo, TransactionType)
            If ds.Tables("TransacHeader").Rows.Count > 0 Then
                Dim rowH As DataRow = ds.Tables("TransacHeader").Rows(0)
                ' Any status other than "N" locks every editing panel and button and the stock
                ' status group, and shows only whether stock was updated. Only status "N" reaches
                ' the branch below, where editing can be turned on.
                If rowH("DocStatus") <> "N" Then
                    If rowH("UpdateStk") Then
                        lblUpdateStk.Text = "Yes"
                    Else
                        lblUpdateStk.Text = "No"
                    End If
                    pnlRef.Enabled = False
                    pnlWarehouse.Enabled = False
                    pnlSales.Enabled = False
                    pnlReturn.Enabled = False

                    gbProduct.Enabled = False
                    btnEditItem.Enabled = False
                    btnDeleteItem.Enabled = False
                    btnUpdateStk.Enabled = False

                    gbStockStatus.Enabled = False
                Else

                    ' When UpdateStk is DBNull, neither branch runs. lblUpdateStk then keeps
                    ' whatever text it already had and the enable states stay as they were, and
                    ' the approval check below reads that text.
                    If Not IsDBNull(rowH("UpdateStk")) Then
                        If rowH("UpdateStk") Then
                            lblUpdateStk.Text = "Yes"
                            pnlRef.Enabled = False
                            pnlWarehouse.Enabled = False
                            pnlSales.Enabled = False
                            pnlReturn.Enabled = False
                            gbProduct.Enabled = False
                            btnEditItem.Enabled = False
                            btnDeleteItem.Enabled = False
                            btnUpdateStk.Enabled = False
                        Else
                            lblUpdateStk.Text = "No"
                            btnUpdateStk.Enabled = True
                            gbProduct.Enabled = True
                            btnAddItem.Enabled = True
                            btnEditItem.Enabled = True
                            btnDeleteItem.Enabled = True
                        End If
                    End If
                    ' Stock status can change only when the document is approved and stock is not
                    ' yet updated. For example, Approved 1 with UpdateStk False enables
                    ' gbStockStatus and btnUpdateStk, while an unapproved document keeps the group
                    ' disabled whatever UpdateStk holds.
                    If CV.Bit(rowH("Approved")) = 1 Then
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
                lblDocNo.Text = rowH("DocNo")
                DTPDocDate.Value = RevertDateFormat(rowH("DocDate"))
                txtRefDocNo.Text = rowH("RefNo")
                ' An empty or null reference date leaves dtRefDocDate at its previous value.
                If Not IsDBNull(rowH("RefDate")) AndAlso CV.String(rowH("RefDate")) <> "" Then
                    dtRefDocDate.Value = RevertDateFormat(rowH("RefDate"))
                End If
                lblDocStatus.Text = ShowDocStatusDesc(rowH("DocStatus"))
                ' Header totals are shown with four decimals, so 3.5 becomes "3.5000". They may be
                ' replaced further down by recalculated values.
                lbTotalCurrentVolume.Text = Format(rowH("TotalCurrentStockVolume"), "0.0000")
                lbTotalRequisVolume.Text = Format(rowH("TotalRequisVolume"), "0.0000")
                lbTotalVolume.Text = Format(rowH("TotalVolume"), "0.0000")

                lbTotalCurrentWeight.Text = Format(rowH("TotalCurrentStockWeight"), "0.0000")
                lbTotalRequisWeight.Text = Format(rowH("TotalRequisweight"), "0.0000")
                lbTotalWeight.Text = Format(rowH("GrandTotalWeight"), "0.0000")
                txtSalesNo.Text = rowH("SalesNo")
                lblVanNo.Text = rowH("FromVanNo")
                txtWarehouse.Text = rowH("VanNo")

                ' Show_SalesInfo overwrites lblVanNo with the salesperson's van when the sales
                ' record exists and blanks it when it does not, so the FromVanNo written just
                ' above does not always remain.
                Show_Warehouse(txtWarehouse.Text)
                Show_SalesInfo(txtSalesNo.Text, True)

                txtNote.Text = CV.String(rowH("Note"))

                ' The Date1 column carries the "ReturnAll" marker. When it is set, the
                ' all-products box is ticked and item entry, edit and delete are disabled,
                ' overriding the states chosen above.
                If CV.String(rowH("Date1")) = "ReturnAll" Then
                    chbAllProduct.Checked = True
                    gbProduct.Enabled = Not chbAllProduct.Checked
                    btnEditItem.Enabled = Not chbAllProduct.Checked
                    btnDeleteItem.Enabled = Not chbAllProduct.Checked
                End If

            Else
                Dim msg As String = "Cannot open the document."
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ClearDetailGrid()

            dt = TransacObj.GetTransacDetailByDocNo(DocumentNo, TransactionType)
            For Each rowD As DataRow In dt.Tables("TransacDetail").Rows
                With DetailGrid
                    ' Each row is inserted just above the grid's last row, so that row always
                    ' stays at the bottom.
                    Dim LastRow As Short = .Rows.Count - 1
                    .Rows.Insert(LastRow)
                    .Item(LastRow, "ColSeq") = rowD("Seq")

                    .Item(LastRow, "ColItemCode") = rowD("ItemCode")
                    .Item(LastRow, "ColDescription") = rowD("ItemDesc")
                    .Item(LastRow, "ColCurrentStock") = rowD("CurrentStock")
                    .Item(LastRow, "ColSuggestQty") = rowD("SuggestQty")
                    .Item(LastRow, "ColQty") = rowD("KeyInQty")
                    .Item(LastRow, "ColStockQty") = rowD("Qty")
                    .Item(LastRow, "ColUnitName") = rowD("UnitName")
                    .Item(LastRow, "ColUnitCode") = rowD("UnitCode")
                    .Item(LastRow, "ColUnitFactor") = rowD("UnitFactor")
                    .Item(LastRow, "ColCost") = rowD("Cost")
                    .Item(LastRow, "ColPrice") = rowD("Price")
                    .Item(LastRow, "ColAmount") = rowD("Amount")

                    .Item(LastRow, "ColCurrentStockVolume") = rowD("CurrentStockVolume")
                    .Item(LastRow, "ColRequisVolume") = rowD("RequisVolume")
                    .Item(LastRow, "ColTotalVolume") = rowD("TotalVolume")

                    .Item(LastRow, "ColCurrentStockWeight") = rowD("CurrentStockWeight")
                    .Item(LastRow, "ColRequisWeight") = rowD("RequisWeight")
                    .Item(LastRow, "ColTotalWeight") = rowD("TotalWeight")

                End With
            Next
            lblSeq.Text = Convert.ToString(DetailGrid.Rows.Count - 1)


            ' Volume and weight are recalculated from live van stock only while stock is not yet
            ' updated and the "Use_Volumn_Check_Stock" config value is "1". Otherwise the totals
            ' stored in the header stay on screen.
            If lblUpdateStk.Text = "No" Then

                If SysConfObj.Get_SystemConfig_Value1("Use_Volumn_Check_Stock") = "1" Then

                    ' Show_OnVan_Volume must run first, because SumVolume adds its current-stock
                    ' labels to the grid's requisition sums.
                    Show_OnVan_Volume(lblVanNo.Text)
                    Call SumVolume()

                End If
            End If


            ' The return type comes from the detail data and is compared after ToUpper: "G"
            ' selects a normal return and "B" a damaged return. Any other value clears both
            ' choices and shows a warning.
            Select Case TransacObj.Get_Detail_ReturnType(DocumentNo, TransactionType).ToUpper
                Case "G"
                    rdoReturnNormal.Checked = True
                Case "B"
                    rdoReturnDamage.Checked = True
                Case Else
                    rdoReturnNormal.Checked = False
                    rdoReturnDamage.Checked = False
                    Dim msg As String = "Invalid Return Types Data.!!!"
                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "ReturnType", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            End Select

            ' The return type panel stays locked for an opened document, whatever the status
            ' branch above set.
            pnlReturn.Enabled = False


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_Document", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new document from the reference number in txtRefDocNo, using the header and detail
    ''' rows that TransacObj returns for type "2". A found reference fills and locks the warehouse
    ''' and sales panels; a missing one clears them and unlocks them for manual entry. The grid is
    ''' rebuilt in both cases from whatever detail rows come back.
    ''' </summary>
    Private Sub Display_RefDoc()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim ds As New DataSet
            Dim counter As Integer

            TransacObj.Select_Header_Supplier(ds, txtRefDocNo.Text, "2")
            If ds.Tables("TransacHeader").Rows.Count > 0 Then
                Dim rowH As DataRow = ds.Tables("TransacHeader").Rows(0)
                dtRefDocDate.Value = RevertDateFormat(rowH("RefDate"))

                ' The van columns map the opposite way from Display_Document: FromVanNo fills
                ' txtWarehouse and VanNo fills lblVanNo. Show_SalesInfo below may then replace
                ' lblVanNo.
                txtWarehouse.Text = CV.String(rowH("FromVanNo"))
                txtSalesNo.Text = CV.String(rowH("SalesNo"))
                lblVanNo.Text = CV.String(rowH("VanNo"))
                txtNote.Text = CV.String(rowH("Note"))

                Show_Warehouse(txtWarehouse.Text)
                Show_SalesInfo(txtSalesNo.Text, True)


                pnlWarehouse.Enabled = False
                pnlSales.Enabled = False
            Else
                dtRefDocDate.Value = Today.Date


                txtWarehouse.Text = ""
                txtSalesNo.Text = ""
                lblVanNo.Text = ""
                txtNote.Text = ""
                Show_Warehouse(txtWarehouse.Text)
                Show_SalesInfo(txtSalesNo.Text, True)


                pnlWarehouse.Enabled = True
                pnlSales.Enabled = True
            End If

            ' Cleared so that a value left from a previously opened document does not remain on
            ' screen.
            lblLastModified.Text = ""

            ' The detail rows are read into the same DataSet as the header, as a TransacDetail
            ' table.
            TransacObj.Select_Detail_Supplier(ds, txtRefDocNo.Text, "2")
            counter = 0
            ClearDetailGrid()
            With DetailGrid
                For Each rowD As DataRow In ds.Tables("TransacDetail").Rows
                    counter = .Rows.Count - 1
                    .Rows.Insert(counter)
                    .Item(counter, "ColSeq") = rowD("Seq")
                    .Item(counter, "ColItemCode") = rowD("ItemCode")
                    .Item(counter, "ColDescription") = rowD("ItemDesc")
                    ' ColQty holds the quantity in the request unit, while ColStockQty keeps the
                    ' raw RequestQty. For example, RequestQty 24 with RequestUnitFactor 12 gives
                    ' ColQty 2.
                    .Item(counter, "ColQty") = rowD("RequestQty") / rowD("RequestUnitFactor")
                    .Item(counter, "ColStockQty") = rowD("RequestQty")
                    .Item(counter, "ColUnitName") = rowD("UnitName")
                    .Item(counter, "ColUnitCode") = rowD("RequestUnitCode")
                    .Item(counter, "ColUnitFactor") = rowD("RequestUnitFactor")
                    Dim UnitF, Price, Cost As Double
                    ' Cost and price are looked up for the request unit and item. The line amount
                    ' is then the request-unit quantity times the price, for example 2 × 5.00 =
                    ' 10.00.
                    UnitBO_Obj.GetItemUnitInfo(rowD("RequestUnitCode"), rowD("ItemCode"), UnitF, Price, Cost)
                    .Item(counter, "ColCost") = Cost
                    .Item(counter, "ColPrice") = Price
                    Dim Amt As Double = .Item(counter, "ColQty") * Price
                    .Item(counter, "ColAmount") = Amt

                    Dim OnHandQty As Integer = 0
                    ' On-hand stock is read for the warehouse shown in lblWarehouse, after
                    ' Show_Warehouse was called above. The OnHandQty value left after the call
                    ' scales the item's Factor4 and Weight to give current volume and weight.
                    .Item(counter, "ColCurrentStock") = StkBO.GetOnhandTotalUnit(lblWarehouse.Text, rowD("ItemCode"), OnHandQty)
                    .Item(counter, "ColCurrentStockVolume") = Convert.ToString(rowD("Factor4") * OnHandQty)
                    .Item(counter, "ColCurrentStockWeight") = Convert.ToString(rowD("Weight") * OnHandQty)

                    ' Requisition volume and weight scale with the request-unit quantity. With
                    ' Factor4 0.5 and ColQty 2 the volume is 1.0, and with a current-stock volume
                    ' of 5.0, ColTotalVolume becomes 6.0.
                    .Item(counter, "ColRequisVolume") = rowD("Factor4") * (rowD("RequestQty") / rowD("RequestUnitFactor"))
                    .Item(counter, "ColTotalVolume") = .Item(counter, "ColRequisVolume") + .Item(counter, "ColCurrentStockVolume")

                    .Item(counter, "ColRequisWeight") = rowD("Weight") * (rowD("RequestQty") / rowD("RequestUnitFactor"))
                    .Item(counter, "ColTotalWeight") = .Item(counter, "ColRequisWeight") + .Item(counter, "ColCurrentStockWeight")

                    ' DoEvents lets the form repaint between rows while a long reference document
                    ' loads.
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

#Region "Others Function"
    'Note: *************************** Edit 08+09:00 **************************
    Private Sub SumVolume()
        ' Totals the requisition volume and weight of the grid rows and adds the current on-van
        ' totals already in the labels. For example, a current 12.5000 plus a requisition of 3.25
        ' shows 15.7500. The current labels must be filled first, as Display_Document does with
        ' Show_OnVan_Volume.
        Dim _sumRequestVolume As Double = 0
        Dim _sumTotalVolume As Double = 0

        Dim _sumRequisWeight As Double = 0
        Dim _sumTotalWeight As Double = 0

        With DetailGrid
            ' Looping from row 1 to Count−2 skips row 0 and the last row, matching the insertion
            ' point used when rows are loaded.
            For I As Integer = 1 To .Rows.Count - 2
                _sumRequestVolume += .Item(I, "ColRequisVolume")
                _sumRequisWeight += .Item(I, "ColRequisWeight")
            Next I
        End With

        lbTotalRequisVolume.Text = Format((_sumRequestVolume), "0.0000")
        lbTotalRequisWeight.Text = Format((_sumRequisWeight), "0.0000")


        _sumTotalVolume = (CV.Double(lbTotalCurrentVolume.Text) + _sumRequestVolume)
        _sumTotalWeight = (CV.Double(lbTotalCurrentWeight.Text) + _sumRequisWeight)
        lbTotalVolume.Text = Format((_sumTotalVolume), "0.0000")
        lbTotalWeight.Text = Format((_sumTotalWeight), "0.0000")
    End Sub

    ''' <summary>
    ''' Sums the volume and weight of all stock on the given van and writes them to the
    ''' current-stock labels that SumVolume later adds to. No Return is reached, so the Boolean
    ''' result is always False, and Display_Document ignores it.
    ''' </summary>
    Private Function Show_OnVan_Volume(ByVal VanNo As String) As Boolean
        Try
            Dim ds As New DataSet
            Dim objStockOnVan As New StockOnVan
            ds = objStockOnVan.Select_StockOnVan(ds, VanNo)

            Dim itemCode As String
            Dim volume As Double
            Dim sumTotalVolume As Double = 0.0
            Dim weight As Double
            Dim sumTotalWeight As Double = 0.0
            Dim OnHandQty As Integer
            Dim iOnHand As Integer

            For Each row As DataRow In ds.Tables("StockOnVan").Rows
                itemCode = CV.String(row("ItemCode"))
                ' OnhandQty is read as a Double but stored in an Integer, so VB rounds it to a
                ' whole number, with halves going to the even value.
                OnHandQty = CV.Double(row("OnhandQty"))
                weight = CV.Double(row("Weight"))
                volume = CV.Double(row("Factor4"))
                iOnHand = 0
                ' iOnHand is reset to 0 for each item, so the product below uses only what this
                ' call leaves in it for the current item.
                StkBO.GetOnhandTotalUnit(VanNo, itemCode, OnHandQty, iOnHand)
                sumTotalVolume += CV.Double(volume * iOnHand)
                sumTotalWeight += CV.Double(weight * iOnHand)

            Next
            lbTotalCurrentVolume.Text = sumTotalVolume.ToString("0.0000")
            lbTotalCurrentWeight.Text = sumTotalWeight.ToString("0.0000")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try
    End Function

    ''' <summary>
    ''' Computes the same van volume and weight sums as Show_OnVan_Volume but returns them through
    ''' the ByRef arguments without touching any label. The totals are zeroed first, so an exception
    ''' partway through leaves partial sums. The Boolean result is never set and stays False.
    ''' </summary>
    Private Function Get_OnVan_Volume(ByVal VanNo As String, ByRef TotalVolume As Double, ByRef TotalWeight As Double) As Boolean
        Try
            Dim ds As New DataSet
            Dim objStockOnVan As New StockOnVan
            ds = objStockOnVan.Select_StockOnVan(ds, VanNo)

            Dim itemCode As String
            Dim volume As Double
            Dim weight As Double
            Dim OnHandQty As Integer
            Dim iOnHand As Integer
            TotalVolume = 0.0
            TotalWeight = 0.0

            For Each row As DataRow In ds.Tables("StockOnVan").Rows
                itemCode = CV.String(row("ItemCode"))
                OnHandQty = CV.Double(row("OnhandQty"))
                weight = CV.Double(row("Weight"))
                volume = CV.Double(row("Factor4"))
                iOnHand = 0
                StkBO.GetOnhandTotalUnit(VanNo, itemCode, OnHandQty, iOnHand)
                TotalVolume += CV.Double(volume * iOnHand)
                TotalWeight += CV.Double(weight * iOnHand)
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try
    End Function

    ''' <summary>
    ''' Looks up a salesperson and fills the sales and van labels; a found record chains to
    ''' Show_VanInfo for the van description and volume. An unknown number clears every related
    ''' label, setting the volume to "0.0000", and warns only when iShowMSG is True. Returns True
    ''' unless an exception occurs, in which case it returns False by default.
    ''' </summary>
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean) As Boolean
        Try

            rSales = SalesObj.Get_Sales(iSalesNo)

            With rSales
                If .IsRecord Then
                    txtSalesNo.Text = .SalesNo
                    lblSalesDesc.Text = .SalesName
                    lblVanNo.Text = .VanNo
                    Show_VanInfo(.VanNo)
                Else
                    txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    lblVanNo.Text = ""
                    lblVanDesc.Text = ""
                    lblVolume.Text = "0.0000"

                    If iShowMSG = True Then
                        Dim msg As String = "Invalid data."
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "SalesNo", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fills the van description and capacity for iVanNo, or blanks them when no van record exists.
    ''' Returns True, or False after showing any exception.
    ''' </summary>
    Private Function Show_VanInfo(ByVal iVanNo As String) As Boolean
        Try
            rVan = VanObj.Get_Van(iVanNo)
            With rVan
                If .IsRecord Then
                    lblVanDesc.Text = .VanDesc
                    ' The "###0.0000" format always shows four decimals and at least one integer
                    ' digit, so 1234.5 becomes "1234.5000".
                    lblVolume.Text = .Volume.ToString("###0.0000")
                Else
                    lblVanDesc.Text = ""
                    lblVolume.Text = "0.0000"
                End If
            End With

            Return True

        Catch ex As Exception
            Show_VanInfo = False
            MessageBox.Show(ex.Message, "Show_VanInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region


End Class
