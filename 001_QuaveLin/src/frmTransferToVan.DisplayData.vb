' Fills the transfer-to-van form from stored data. A reference transaction or a product request is
' loaded into the header controls and DetailGrid, and helpers look up salesman, van and warehouse
' details and total up volume and weight. Both loaders call Show_SalesInfo, which sets lblVanNo
' and chains to Show_VanInfo, so later steps that read lblVanNo (stock lookups, the van's
' warehouse code) must come after it. Detail rows are inserted just before the grid's last row,
' and SumVolume depends on that layout by summing only rows 1 through Count-2. Errors are shown in
' message boxes rather than passed to callers.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmTransferToVan
    Inherits System.Windows.Forms.Form

#Region "Member"

#End Region

#Region "Form Behavior "

    ''' <summary>
    ''' Loads the transaction whose number is in txtRefDocNo into the header controls and
    ''' DetailGrid. For each line it works out the amount, the on-van stock, and the requested,
    ''' current and combined volume and weight.
    ''' </summary>
    Private Sub Display_RefDoc_()
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim dsHeader As New DataSet
            Dim drHead As DataRow
            Dim drDetail As DataRow
            Dim dblQtyInBaseUnit As Double
            Dim Stock As Integer

            '********************************************************
            ' Display Header
            '********************************************************
            TransacObj.Select_Header_Supplier(dsHeader, txtRefDocNo.Text, "1")
            ' When a header is found, the warehouse and salesman panels are locked so the loaded
            ' document keeps its stored source and salesman. When none is found, the form is reset
            ' and the panels are reopened for entry.
            If dsHeader.Tables("TransacHeader").Rows.Count > 0 Then
                drHead = dsHeader.Tables("TransacHeader").Rows(0)

                dtRefDocDate.Value = RevertDateFormat(drHead.Item("RefDate"))
                txtWarehouse.Text = CV.String(drHead.Item("FromVanNo"))
                txtSalesNo.Text = CV.String(drHead.Item("SalesNo"))
                lblVanNo.Text = CV.String(drHead.Item("VanNo"))
                txtNote.Text = CV.String(drHead.Item("Note"))
                ' Show_SalesInfo replaces lblVanNo with the salesman's van when the salesman is
                ' found and clears it otherwise. The van used for the stock lookups below
                ' therefore comes from that call, not only from the header's VanNo.
                Call Show_Warehouse(txtWarehouse.Text)
                Call Show_SalesInfo(txtSalesNo.Text, True)
                pnlWarehouse.Enabled = False
                pnlSales.Enabled = False
            Else
                dtRefDocDate.Value = Today.Date
                txtWarehouse.Text = ""
                txtSalesNo.Text = ""
                lblVanNo.Text = ""
                txtNote.Text = ""
                Call Show_Warehouse(txtWarehouse.Text)
                Call Show_SalesInfo(txtSalesNo.Text, True)
                pnlWarehouse.Enabled = True
                pnlSales.Enabled = True
            End If
            lblLastModified.Text = ""
            '********************************************************
            ' Display Detail
            '********************************************************
            TransacObj.Select_Detail_Supplier(dsHeader, txtRefDocNo.Text, "1")
            Dim CurrentRow As Integer = 0
            ClearDetailGrid()
            With DetailGrid
                For Each drDetail In dsHeader.Tables("TransacDetail").Rows
                    ' Each row is inserted just before the grid's last row, so that trailing row
                    ' stays at the bottom. With a header row and one trailing row (Count = 2), the
                    ' first detail line goes to row 1.
                    CurrentRow = .Rows.Count - 1
                    .Rows.Insert(CurrentRow)
                    .Item(CurrentRow, "ColSeq") = drDetail.Item("Seq")
                    .Item(CurrentRow, "ColItemCode") = drDetail.Item("ItemCode")
                    .Item(CurrentRow, "ColDescription") = drDetail.Item("ItemDesc")
                    ' This is the quantity in the request unit: a RequestQty of 24 with a unit
                    ' factor of 12 shows as 2, while ColStockQty keeps the 24.
                    .Item(CurrentRow, "ColQty") = drDetail.Item("RequestQty") / drDetail.Item("RequestUnitFactor")
                    .Item(CurrentRow, "ColStockQty") = drDetail.Item("RequestQty")
                    .Item(CurrentRow, "ColUnitName") = drDetail.Item("UnitName")
                    .Item(CurrentRow, "ColUnitCode") = drDetail.Item("RequestUnitCode")
                    .Item(CurrentRow, "ColUnitFactor") = drDetail.Item("RequestUnitFactor")
                    Dim U_Price, U_Cost As Double
                    ' Price and cost are taken from the values this call leaves in U_Price and
                    ' U_Cost for the line's request unit.
                    Call UnitBO_Obj.GetItemUnitInfo(drDetail.Item("RequestUnitCode"), drDetail.Item("ItemCode"), dblQtyInBaseUnit, U_Price, U_Cost)
                    .Item(CurrentRow, "ColCost") = U_Cost
                    .Item(CurrentRow, "ColPrice") = U_Price
                    ' The amount is request-unit quantity times unit price, e.g. 2 × 15.5 = 31.
                    Dim rowAmount As Double = .Item(CurrentRow, "ColQty") * U_Price
                    .Item(CurrentRow, "ColAmount") = rowAmount
                    ' Stock is reset before each call so the volume and weight below use the value
                    ' the call leaves in it, not the previous item's.
                    Stock = 0
                    .Item(CurrentRow, "ColCurrentStock") = StkBO.GetOnhandTotalUnit(lblVanNo.Text, drDetail.Item("ItemCode"), Stock)
                    .Item(CurrentRow, "ColCurrentStockVolume") = Convert.ToString(drDetail.Item("Factor4") * Stock)
                    .Item(CurrentRow, "ColCurrentStockWeight") = Convert.ToString(drDetail.Item("Weight") * Stock)
                    ' Requested volume is Factor4 times the request-unit quantity. With Factor4
                    ' 0.5 and 24/12 = 2 this is 1.0; with Stock 10 the current volume is 5, giving
                    ' a total of 6. Weight follows the same pattern using Weight.
                    .Item(CurrentRow, "ColRequisVolume") = (drDetail.Item("Factor4") * (drDetail.Item("RequestQty") / drDetail.Item("RequestUnitFactor")))
                    .Item(CurrentRow, "ColTotalVolume") = .Item(CurrentRow, "ColRequisVolume") + .Item(CurrentRow, "ColCurrentStockVolume")

                    .Item(CurrentRow, "ColRequisWeight") = (drDetail.Item("Weight") * (drDetail.Item("RequestQty") / drDetail.Item("RequestUnitFactor")))
                    .Item(CurrentRow, "ColTotalWeight") = .Item(CurrentRow, "ColRequisWeight") + .Item(CurrentRow, "ColCurrentStockWeight")
                    ' Lets the form repaint and handle input while a long detail list loads.
                    Application.DoEvents()
                Next
            End With
        Catch ex As Exception
            ' The wait cursor is restored in Finally whether or not loading failed.
            MessageBox.Show(ex.Message, "Display_RefDoc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Loads the request identified by iCriteria into the header, transporter fields and
    ''' DetailGrid. Returns True only when the request header is found; the grid is filled from the
    ''' request lines either way.
    ''' </summary>
    Private Function DisplayRequestProduct(ByVal iCriteria As String) As Boolean
        Dim U_Price, U_Cost As Double
        Dim U_Factor As Single
        Dim rowAmount As Double
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim Req As New Request
            Dim dsHead As DataSet = New DataSet
            Dim dsDetail As DataSet = New DataSet
            Dim drHEAD As DataRow
            Dim drDetail As DataRow
            Dim CurrentRow As Int16
            Dim Stock As Integer
            ' The header and detail are read in separate Try blocks, so a header failure is
            ' reported and the detail still loads.
            Try
                dsHead = Req.GetRequestHeader(iCriteria)
                If dsHead.Tables("ReqHeader").Rows.Count > 0 Then
                    drHEAD = dsHead.Tables("ReqHeader").Rows(0)
                    If CV.String(drHEAD("ReqDate")) <> "" Then
                        dtRefDocDate.Value = RevertDateFormat(drHEAD.Item("ReqDate"))
                    End If
                    txtSalesNo.Text = drHEAD("SalesNo")
                    lbShipDate.Text = FormatDateToDDMMYY(drHEAD.Item("ShipDate"))
                    lbShipTo.Text = drHEAD.Item("ShipTo")
                    ' Show_SalesInfo must run before the warehouse lookup because it sets
                    ' lblVanNo, which Get_WarehouseCode_ByVan reads.
                    Call Show_SalesInfo(txtSalesNo.Text, True)
                    txtWarehouse.Text = VanObj.Get_WarehouseCode_ByVan(lblVanNo.Text)
                    Call Show_Warehouse(txtWarehouse.Text)

                    Dim value As String = ""
                    value = CV.String(drHEAD("Transporter"))

                    ' Transporter is split into its parts only when Use_Transporter is "1";
                    ' otherwise the three fields are cleared.
                    If Use_Transporter.Equals("1") = True Then
                        If value.Equals("") Then
                            txtTransporterCode.Text = ""
                            txtProvinceCode.Text = ""
                            txtWHCode.Text = ""
                        Else

                            ' The stored value holds transporter, province and warehouse codes
                            ' separated by "|". Each part has its own Try, so a shorter value such
                            ' as "T01|P02" fills the first two fields and leaves txtWHCode blank
                            ' when result(2) is out of range.
                            Dim result = value.Split(New [Char]() {"|"c})
                            Try
                                If Not result(0).Equals("") Then
                                    txtTransporterCode.Text = result(0)
                                Else
                                    txtTransporterCode.Text = ""
                                End If
                            Catch ex As Exception
                                txtTransporterCode.Text = ""
                            End Try

                            Try
                                If Not result(1).Equals("") Then
                                    txtProvinceCode.Text = result(1)
                                Else
                                    txtProvinceCode.Text = ""
                                End If
                            Catch ex As Exception
                                txtProvinceCode.Text = ""
                            End Try

                            Try
                                If Not result(2).Equals("") Then
                                    txtWHCode.Text = result(2)
                                Else
                                    txtWHCode.Text = ""
                                End If
                            Catch ex As Exception
                                txtWHCode.Text = ""
                            End Try
                        End If
                    Else
                        txtTransporterCode.Text = ""
                        txtProvinceCode.Text = ""
                        txtWHCode.Text = ""
                    End If

                    DisplayRequestProduct = True
                    btnPrintRequest.Enabled = True

                Else
                    ' With no request header, every header, salesman, van, shipping and
                    ' transporter field is cleared and printing is disabled. The return value
                    ' stays False.
                    dtRefDocDate.Value = Today.Date
                    txtWarehouse.Text = ""
                    lblWarehouse.Text = ""
                    txtSalesNo.Text = ""
                    lblVanNo.Text = ""
                    lblVanDesc.Text = ""
                    lblSalesDesc.Text = ""
                    lbShipDate.Text = ""
                    lbShipTo.Text = ""

                    txtTransporterCode.Text = ""
                    txtProvinceCode.Text = ""
                    txtWHCode.Text = ""
                    btnPrintRequest.Enabled = False
                End If
                lblLastModified.Text = ""

            Catch ex As Exception
                MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Try
                dsDetail = Req.GetRequestDetailByReqNo(iCriteria)
                ClearDetailGrid()
                ' Lines are numbered from 1 in grid order rather than taken from the stored data.
                Dim Seq As Integer = 1
                With DetailGrid
                    For Each drDetail In dsDetail.Tables("ReqDetail").Rows
                        CurrentRow = .Rows.Count - 1
                        .Rows.Insert(CurrentRow)
                        .Item(CurrentRow, "ColSeq") = Seq
                        .Item(CurrentRow, "ColItemCode") = drDetail("ItemCode")
                        .Item(CurrentRow, "ColDescription") = drDetail("ItemDesc")
                        .Item(CurrentRow, "ColQty") = drDetail.Item("RequestQty") / drDetail.Item("RequestUnitFactor")
                        .Item(CurrentRow, "ColStockQty") = drDetail.Item("RequestQty")
                        .Item(CurrentRow, "ColUnitName") = drDetail.Item("UnitName")
                        .Item(CurrentRow, "ColUnitCode") = drDetail.Item("RequestUnitCode")
                        .Item(CurrentRow, "ColUnitFactor") = drDetail.Item("RequestUnitFactor")
                        ' The ColRef columns keep the request's original quantity, unit code and
                        ' factor beside the ColQty and unit columns.
                        .Item(CurrentRow, "ColRefQty") = drDetail.Item("RequestQty")
                        .Item(CurrentRow, "ColRefUnitCode") = drDetail.Item("RequestUnitCode")
                        .Item(CurrentRow, "ColRefUnitFactor") = drDetail.Item("RequestUnitFactor")
                        Call UnitBO_Obj.GetItemUnitInfo(drDetail.Item("RequestUnitCode"), drDetail.Item("ItemCode"), U_Factor, U_Price, U_Cost)
                        .Item(CurrentRow, "ColCost") = U_Cost
                        .Item(CurrentRow, "ColPrice") = U_Price
                        rowAmount = .Item(CurrentRow, "ColQty") * U_Price
                        .Item(CurrentRow, "ColAmount") = rowAmount
                        Stock = 0
                        ' ColCurrentStock holds the on-hand figure for the van and ColWHStock
                        ' holds it for the warehouse, both for the same item.
                        .Item(CurrentRow, "ColCurrentStock") = StkBO.GetOnhandTotalUnit(lblVanNo.Text, drDetail.Item("ItemCode"), Stock)
                        .Item(CurrentRow, "ColWHStock") = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, drDetail.Item("ItemCode"), Stock)
                        ' Shows the request quantity with its unit name, e.g. "2 BOX" for 24 base
                        ' units at factor 12.
                        .Item(CurrentRow, "ColRequestQty") = (drDetail.Item("RequestQty") / drDetail.Item("RequestUnitFactor")) & " " & drDetail.Item("UnitName")
                        Seq += 1
                        Application.DoEvents()
                    Next
                End With
            Catch ex As Exception
                ' VB error 91 (object variable not set) is passed over without a message. Any
                ' other error is shown.
                If Err.Number <> 91 Then
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function


    ''' <summary>
    ''' Sums the current, requested and total volume and weight columns of the detail rows into the
    ''' total labels, each formatted to four decimals.
    ''' </summary>
    Private Sub SumVolume()
        Dim CurrentRow As Integer
        Dim TotalCurrentVolumn As Double = 0
        Dim TotalRequisVolumn As Double = 0
        Dim TotalVolumn As Double = 0
        Dim TotalCurrentWeight As Double = 0
        Dim TotalRequisWeight As Double = 0
        Dim TotalWeight As Double = 0
        With DetailGrid
            ' Row 0 and the trailing last row are skipped, leaving only the rows that the loaders
            ' insert.
            For CurrentRow = 1 To .Rows.Count - 2
                TotalCurrentVolumn += .Item(CurrentRow, "ColCurrentStockVolume")
                TotalRequisVolumn += .Item(CurrentRow, "ColRequisVolume")
                TotalVolumn += .Item(CurrentRow, "ColTotalVolume")

                TotalCurrentWeight += .Item(CurrentRow, "ColCurrentStockWeight")
                TotalRequisWeight += .Item(CurrentRow, "ColRequisWeight")
                TotalWeight += .Item(CurrentRow, "ColTotalWeight")
            Next
        End With

        lbTotalCurrentVolume.Text = Format(TotalCurrentVolumn, "0.0000")
        lbTotalRequisVolume.Text = Format(TotalRequisVolumn, "0.0000")
        lbTotalVolume.Text = Format(TotalVolumn, "0.0000")

        lbTotalCurrentWeight.Text = Format(TotalCurrentWeight, "0.0000")
        lbTotalRequisWeight.Text = Format(TotalRequisWeight, "0.0000")
        lbTotalWeight.Text = Format(TotalWeight, "0.0000")

        ' The grand totals are rebuilt from the displayed current-stock total, already rounded to
        ' four decimals, plus the unrounded requested total, and they replace the column sums
        ' shown just above. For example, a current total of 1.23456 shows as 1.2346, and adding 2
        ' requested gives 3.2346.
        TotalVolumn = CV.Double(lbTotalCurrentVolume.Text) + TotalRequisVolumn
        TotalWeight = CV.Double(lbTotalCurrentWeight.Text) + TotalRequisWeight

        lbTotalVolume.Text = Format(TotalVolumn, "0.0000")
        lbTotalWeight.Text = Format(TotalWeight, "0.0000")
    End Sub

    ''' <summary>
    ''' Adds up the volume and weight of every item on hand on VanNo and shows the sums in the
    ''' current-stock total labels. The result reaches the caller only through those labels.
    ''' </summary>
    Private Function Show_OnVan_Volume(ByVal VanNo As String) As Boolean
        Dim dsOnVan As DataSet
        Dim drOnVan As DataRow
        Dim ItemCode As String
        Dim Qty As Integer
        Dim VolumeFactor As Double
        Dim TotalUnit As Integer
        Dim WeightFactor As Double
        Dim TotalVolumn As Double = 0
        Dim TotalWeight As Double = 0

        Dim StkOnVanBo As New StockOnVan
        Try
            dsOnVan = New DataSet
            dsOnVan = StkOnVanBo.Select_StockOnVan(dsOnVan, VanNo)

            For Each drOnVan In dsOnVan.Tables("StockOnVan").Rows
                ItemCode = CV.String(drOnVan.Item("ItemCode"))
                Qty = CV.Double(drOnVan.Item("OnhandQty"))
                WeightFactor = CV.Double(drOnVan.Item("Weight"))
                VolumeFactor = CV.Double(drOnVan.Item("Factor4"))
                TotalUnit = 0
                ' TotalUnit is zeroed before each call and then used as the item's unit count. It
                ' is multiplied by Factor4 for volume and by Weight for weight.
                Call StkBO.GetOnhandTotalUnit(VanNo, ItemCode, Qty, TotalUnit)
                TotalVolumn = TotalVolumn + CV.Double(VolumeFactor * TotalUnit)
                TotalWeight = TotalWeight + CV.Double(WeightFactor * TotalUnit)

            Next
            lbTotalCurrentVolume.Text = TotalVolumn.ToString("0.0000")
            lbTotalCurrentWeight.Text = TotalWeight.ToString("0.0000")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try
    End Function

    ''' <summary>
    ''' Produces the same totals as Show_OnVan_Volume but returns them through TotalVolume and
    ''' TotalWeight instead of labels. Both are zeroed first, and on an exception they keep whatever
    ''' was summed before it occurred.
    ''' </summary>
    Private Function Get_OnVan_Volume(ByVal VanNo As String, ByRef TotalVolume As Double, ByRef TotalWeight As Double) As Boolean
        Dim dsOnVan As DataSet
        Dim drOnVan As DataRow
        Dim ItemCode As String
        Dim Qty As Integer
        Dim VolumeFactor As Double
        Dim WeightFactor As Double
        Dim TotalUnit As Integer


        Dim StkOnVanBo As New StockOnVan
        Try
            TotalVolume = 0
            TotalWeight = 0
            dsOnVan = New DataSet
            dsOnVan = StkOnVanBo.Select_StockOnVan(dsOnVan, VanNo)

            For Each drOnVan In dsOnVan.Tables("StockOnVan").Rows
                ItemCode = CV.String(drOnVan.Item("ItemCode"))
                Qty = CV.Double(drOnVan.Item("OnhandQty"))
                WeightFactor = CV.Double(drOnVan.Item("Weight"))
                VolumeFactor = CV.Double(drOnVan.Item("Factor4"))
                TotalUnit = 0
                Call StkBO.GetOnhandTotalUnit(VanNo, ItemCode, Qty, TotalUnit)
                TotalVolume = TotalVolume + CV.Double(VolumeFactor * TotalUnit)
                TotalWeight = TotalWeight + CV.Double(WeightFactor * TotalUnit)

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try
    End Function

    ''' <summary>
    ''' Looks up the salesman, fills in the number, name and van, and chains to Show_VanInfo for the
    ''' van's description and capacity. It returns True whether or not the salesman exists, and the
    ''' result is not set when an exception occurs.
    ''' </summary>
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean) As Boolean
        Try
            rSales = SalesObj.Get_Sales(iSalesNo)
            With rSales
                If .IsRecord Then
                    txtSalesNo.Text = .SalesNo
                    lblSalesDesc.Text = .SalesName
                    lblVanNo.Text = .VanNo
                    Call Show_VanInfo(.VanNo)
                Else
                    ' For an unknown salesman, the salesman and van fields are cleared and the
                    ' capacity is reset to "0.0000". A warning is shown only when iShowMSG is
                    ' True.
                    txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    lblVanNo.Text = ""
                    lblVanDesc.Text = ""
                    lblVolume.Text = "0.0000"
                    If iShowMSG = True Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman Code"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
            Show_SalesInfo = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Shows the van's description and capacity, formatting 12.5 as "12.5000", and clears both when
    ''' the van is not found. Returns False only on an exception.
    ''' </summary>
    Private Function Show_VanInfo(ByVal iVanNo As String) As Boolean
        Try
            rVan = VanObj.Get_Van(iVanNo)
            With rVan
                If .IsRecord Then
                    lblVanDesc.Text = .VanDesc
                    lblVolume.Text = .Volume.ToString("###0.0000")
                Else
                    lblVanDesc.Text = ""
                    lblVolume.Text = "0.0000"
                End If
            End With
            Show_VanInfo = True
        Catch ex As Exception
            Show_VanInfo = False
            MessageBox.Show(ex.Message, "Show_VanInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
