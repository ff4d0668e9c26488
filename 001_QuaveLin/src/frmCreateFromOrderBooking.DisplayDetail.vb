' Loads a stored order booking into the form. DisplayRequestProduct first fills the header
' controls from Get_OB_Header. It then rebuilds DetailGrid with one row per booked line, scaling
' every amount column to the quantity still pending. Finally it replaces the header totals with
' figures from SumAmount. SumVolume separately totals the grid's volume and weight columns into
' summary labels; both methods work on the same DetailGrid rows and its trailing row.
Imports C1.Win.C1FlexGrid

Partial Public Class frmCreateFromOrderBooking
    Inherits System.Windows.Forms.Form

#Region "Display Detail"


    ''' <summary>
    ''' Returns True only when a header row is found; in every other case, including an exception,
    ''' the function keeps its default value of False. A header error is caught by its own inner
    ''' Try, so the detail grid is still loaded afterwards.
    ''' </summary>
    Private Function DisplayRequestProduct(ByVal iCriteria As String) As Boolean
        Cursor.Current = Cursors.WaitCursor

        frmProgressDialog.TopMost = True
        frmProgressDialog.Show()
        ' Clears the class-level quantity error flag at the start of every load.
        isQtyError = False

        Try

            Dim prodData, itemData As New DataSet

            Dim PrdRow, Row As DataRow
            Dim BranchCode As String = ""
            Dim lastRow As Short
            Dim PLNo_byPromotion As String
            Dim FreeByPromType As String

            Try
                prodData = TransacObj.Get_OB_Header(iCriteria)
                If prodData.Tables("OBHeader").Rows.Count > 0 Then
                    PrdRow = prodData.Tables("OBHeader").Rows(0)
                    ' An empty OrderDate leaves the date picker at whatever value it already held.
                    If CV.String(PrdRow("OrderDate")) <> "" Then
                        Me.dtRefDocDate.Value = RevertDateFormat(PrdRow("OrderDate"))
                    End If
                    Me.txtSalesNo.Text = PrdRow("SalesNo")

                    Me.lbShipDate.Text = DataModule.FormatDateToDDMMYY(PrdRow("ShipDate"))
                    Me.Show_SalesInfo(txtSalesNo.Text, True, BranchCode)
                    Me.Show_CustomerInfo(PrdRow("CustNo"))
                    Me.lblWarehouse.Text = VanObj.Get_WarehouseName(Me.txtWarehouse.Text)
                    ' These header totals are only provisional: if the detail load succeeds, they
                    ' are overwritten from SumAmount further down.
                    Me.lblSubTotal.Text = CV.Double(PrdRow("TotalBeforeDisc")).ToString("#,##0.00")
                    ' The manual discount is the sum of four header fields, e.g. DiscPerAmt 10 +
                    ' DiscBaht 5 + TotalCoupon 0 + TotalUseDisc 2.5 shows as 17.50.
                    Me.lblManualDisc.Text = (CV.Double(PrdRow("DiscPerAmt")) + CV.Double(PrdRow("DiscBaht")) + CV.Double(PrdRow("TotalCoupon")) + CV.Double(PrdRow("TotalUseDisc"))).ToString("#,##0.00")
                    Me.lblBillDisc.Text = CV.Double(PrdRow("CustDisc")).ToString("#,##0.00")
                    Me.lblNetTotal.Text = CV.Double(PrdRow("NetTotal")).ToString("#,##0.00")
                    Me.txtShipTo.Text = CV.String(PrdRow("ShipAddr"))
                    Me.txtShipTo.Tag = CV.String(PrdRow("BranchNo"))
                    Me.txtNote.Text = CV.String(PrdRow("Note"))
                    BranchCode_OB = CV.String(PrdRow("BranchCode"))
                    CompanyID_OB = CV.String(PrdRow("CompanyID"))
                    DisplayRequestProduct = True
                Else
                    ' When no header is found, the document fields are reset so that values from a
                    ' previously displayed booking do not remain.
                    Me.dtRefDocDate.Value = Today.Date
                    Me.txtNote.Text = ""
                    Me.txtWarehouse.Text = ""
                    Me.lblWarehouse.Text = ""
                    Me.txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    Me.lbShipDate.Text = ""
                    Me.txtNote.Text = ""
                    BranchCode_OB = ""
                End If

                Me.lblLastModified.Text = ""
            Catch ex As Exception
                MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            PLNo_byPromotion = ""
            FreeByPromType = ""
            Try
                itemData = TransacObj.Get_OB_DetailByDocNo(iCriteria)

                ' The grid is emptied before any rows are inserted, so reloading the same booking
                ' does not duplicate its lines.
                ClearDetailGrid()

                Dim cRecordCount As Integer = 1
                Dim WHStock As Integer = 0
                Dim cTransferQty As Double
                Dim cOrderQty As Double
                With DetailGrid
                    For Each Row In itemData.Tables("OBDetail").Rows

                        ' Each new row is inserted just above the grid's final row, which
                        ' therefore stays last. For example, with a fixed row and a trailing row
                        ' (Count 2), the first insert goes at index 1 and the trailing row moves
                        ' to index 2. SumVolume depends on this layout.
                        lastRow = DetailGrid.Rows.Count - 1
                        DetailGrid.Rows.Insert(lastRow)

                        cOrderQty = CV.Integer(Row("OrderQty"))
                        cTransferQty = CV.Integer(Row("TransferQty"))
                        ' The remaining and pending quantities are computed the same way, as
                        ' ordered minus already-transferred stock units.
                        Dim cRemainQty As Double = cOrderQty - cTransferQty
                        Dim cPendingQty As Double = cOrderQty - cTransferQty
                        .Item(lastRow, "ColSeq") = cRecordCount
                        .Item(lastRow, "ColItemCode") = Row("ItemCode")
                        .Item(lastRow, "ColDescription") = Row("ItemDesc")
                        ' The quantity is shown in selling units. For example, OrderQty 24,
                        ' TransferQty 6 and UnitFactor 12 give 18 stock units, shown as 1.5.
                        .Item(lastRow, "ColQty") = (cOrderQty - cTransferQty) / Row("UnitFactor")
                        .Item(lastRow, "ColStockQty") = (cOrderQty - cTransferQty)
                        .Item(lastRow, "ColUnitName") = Row("UnitName")
                        .Item(lastRow, "ColUnitCode") = Row("UnitCode")
                        .Item(lastRow, "ColUnitFactor") = Row("UnitFactor")

                        .Item(lastRow, "ColRefQty") = cOrderQty
                        .Item(lastRow, "ColRefUnitCode") = Row("UnitCode")
                        .Item(lastRow, "ColRefUnitFactor") = Row("UnitFactor")
                        .Item(lastRow, "ColCost") = CV.Double(Row("Cost"))
                        .Item(lastRow, "ColPrice") = CV.Double(Row("Price"))
                        ' Each money column is prorated to the pending share as value / ordered ×
                        ' pending. For example, an Amount of 1200 with 24 ordered and 18 pending
                        ' becomes 900.
                        .Item(lastRow, "ColAmount") = CV.Double(Row("Amount")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColItemDisc") = CV.Double(Row("ItemDisc")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColAvgGroupDisc") = CV.Double(Row("AvgGroupDisc")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColFreeItemDisc") = CV.Double(Row("FreeItemDisc")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColFreeAvgGroupDisc") = CV.Double(Row("FreeAvgGroupDisc")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColAvgDiscComboSet") = CV.Double(Row("AvgDiscComboSet")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColNetAmount") = CV.Double(Row("NetAmount")) / cOrderQty * cPendingQty

                        ' The discount level columns are copied as stored, without prorating,
                        ' unlike the amount columns around them.
                        .Item(lastRow, "ColDiscLevel1") = CV.Double(Row("DiscLevel1"))
                        .Item(lastRow, "ColDiscLevel2") = CV.Double(Row("DiscLevel2"))
                        .Item(lastRow, "ColDiscLevel3") = CV.Double(Row("DiscLevel3"))
                        .Item(lastRow, "ColItemDiscPerAmt") = CV.Double(Row("ItemDiscPerAmt")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColItemDiscBaht") = CV.Double(Row("ItemDiscBaht")) / cOrderQty * cPendingQty

                        .Item(lastRow, "ColGroupDiscLevel1") = CV.Double(Row("GroupDiscLevel1"))
                        .Item(lastRow, "ColGroupDiscLevel2") = CV.Double(Row("GroupDiscLevel2"))
                        .Item(lastRow, "ColGroupDiscLevel3") = CV.Double(Row("GroupDiscLevel3"))
                        .Item(lastRow, "ColGroupDiscPerAmt") = CV.Double(Row("GroupDiscPerAmt")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColGroupDiscBaht") = CV.Double(Row("GroupDiscBaht")) / cOrderQty * cPendingQty

                        .Item(lastRow, "ColAvgCustDisc") = CV.Double(Row("AvgCustDisc")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColAvgShopTypeDisc") = CV.Double(Row("AvgShopTypeDisc")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColAvgDiscPer") = CV.Double(Row("AvgDiscPer")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColAvgDiscBaht") = CV.Double(Row("AvgDiscBaht")) / cOrderQty * cPendingQty

                        ' A zero VAT is written directly rather than divided, so a zero ordered
                        ' quantity cannot turn this column into NaN.
                        If CV.Double(Row("VatAmount")) = 0.0 Then
                            .Item(lastRow, "ColVatAmount") = 0
                        Else
                            .Item(lastRow, "ColVatAmount") = CV.Double(Row("VatAmount")) / cOrderQty * cPendingQty
                        End If

                        ' -- Free 
                        .Item(lastRow, "ColFreeDiscLevel1") = CV.Double(Row("FreeDiscLevel1"))
                        .Item(lastRow, "ColFreeDiscLevel2") = CV.Double(Row("FreeDiscLevel2"))
                        .Item(lastRow, "ColFreeDiscLevel3") = CV.Double(Row("FreeDiscLevel3"))
                        .Item(lastRow, "ColFreeItemDiscPerAmt") = CV.Double(Row("FreeItemDiscPerAmt")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColFreeItemDiscBaht") = CV.Double(Row("FreeItemDiscBaht")) / cOrderQty * cPendingQty

                        .Item(lastRow, "ColFreeGroupDiscLevel1") = CV.Double(Row("FreeGroupDiscLevel1"))
                        .Item(lastRow, "ColFreeGroupDiscLevel2") = CV.Double(Row("FreeGroupDiscLevel2"))
                        .Item(lastRow, "ColFreeGroupDiscLevel3") = CV.Double(Row("FreeGroupDiscLevel3"))
                        .Item(lastRow, "ColFreeGroupDiscPerAmt") = CV.Double(Row("FreeGroupDiscPerAmt")) / cOrderQty * cPendingQty
                        .Item(lastRow, "ColFreeGroupDiscBaht") = CV.Double(Row("FreeGroupDiscBaht")) / cOrderQty * cPendingQty

                        .Item(lastRow, "ColFreeBy") = CV.String(Row("FreeBy"))
                        .Item(lastRow, "ColItemPoint") = CV.String(Row("ItemPoint"))
                        .Item(lastRow, "ColGroupPoint") = CV.String(Row("GroupPoint"))

                        .Item(lastRow, "ColFlagFree") = CV.String(Row("FlagFree"))
                        .Item(lastRow, "ColFreeByPromType") = CV.String(Row("FreeByPromType"))
                        .Item(lastRow, "ColFreeByPromNo") = CV.String(Row("FreeByPromNo"))
                        .Item(lastRow, "ColFreeByPromCode") = CV.String(Row("FreeByPromCode"))
                        .Item(lastRow, "ColFreeByStepNo") = CV.String(Row("FreeByStepNo"))
                        .Item(lastRow, "ColGLAccount") = CV.String(Row("GLAccount"))
                        .Item(lastRow, "ColOrderType") = CV.String(Row("OrderType"))
                        .Item(lastRow, "ColPointByPromType") = CV.String(Row("PointByPromType"))
                        .Item(lastRow, "ColPointByPromNo") = CV.String(Row("PointByPromNo"))
                        .Item(lastRow, "ColPointByPromCode") = CV.String(Row("PointByPromCode"))
                        .Item(lastRow, "ColAvgDiscCoupon") = CV.Double(Row("AvgDiscCoupon"))
                        .Item(lastRow, "ColOB_Seq") = CV.Integer(Row("Seq"))

                        ' For free rows, no PL number is kept. For other rows, a FreeBy value
                        ' starting with PPL or PRQ keeps the text after the first "|", e.g.
                        ' "PPL|A01" gives "A01". A value with such a prefix but no "|" throws, and
                        ' the outer catch then ends the loop, leaving the remaining lines
                        ' unloaded.
                        Dim flagfree As Short = CV.Bit(Row("IsFree"))
                        If flagfree = 1 Then
                            PLNo_byPromotion = ""
                            FreeByPromType = CV.String(Row("FreeByPromType"))
                        Else
                            PLNo_byPromotion = CV.String(Row("FreeBy"))
                            If PLNo_byPromotion.StartsWith("PPL") Then
                                PLNo_byPromotion = PLNo_byPromotion.Split("|")(1)
                            ElseIf PLNo_byPromotion.StartsWith("PRQ") Then
                                PLNo_byPromotion = PLNo_byPromotion.Split("|")(1)
                            Else
                                PLNo_byPromotion = ""
                            End If

                            FreeByPromType = CV.String(Row("FreeByPromType"))
                        End If

                        .Item(lastRow, "ColIsFree") = flagfree
                        .Item(lastRow, "ColPLNoByPromotion") = PLNo_byPromotion
                        .Item(lastRow, "ColFreeByPromNoX") = FreeByPromType

                        ' The on-hand quantity and the request total are looked up for each row
                        ' against the warehouse currently in txtWarehouse.
                        .Item(lastRow, "ColWHStock") = StkBO.GetOnhandTotalUnit(Me.txtWarehouse.Text, Row("ItemCode"), WHStock)
                        .Item(lastRow, "ColRequestAll") = Request_All(Me.txtWarehouse.Text, Row("ItemCode"))
                        ' These display columns join a quantity in selling units with the unit
                        ' name, e.g. 24 / 12 with unit BOX gives "2 BOX".
                        .Item(lastRow, "ColBookedQty") = cOrderQty / Row("UnitFactor") & " " & Row("UnitName")
                        .Item(lastRow, "ColDeliveredQty") = cTransferQty / Row("UnitFactor") & " " & Row("UnitName")

                        .Item(lastRow, "ColPendingQty") = cRemainQty / Row("UnitFactor") & " " & Row("UnitName")
                        ' The quantity to deliver defaults to the full pending amount in selling
                        ' units; ColPendingQtyx keeps the same number as a plain value beside the
                        ' text column.
                        .Item(lastRow, "ColDeliverQty") = cPendingQty / Row("UnitFactor")
                        .Item(lastRow, "ColPendingQtyx") = cRemainQty / Row("UnitFactor")

                        cRecordCount += 1
                        ' DoEvents runs once per row so the progress dialog and the form keep
                        ' repainting during long loads.
                        Application.DoEvents()
                    Next
                End With
                DetailGrid.Cols("ColWHStock").Visible = True
                DetailGrid.Cols("ColRequestAll").Visible = True
                DetailGrid.Cols("ColBookedQty").Visible = True
                DetailGrid.Cols("ColDeliveredQty").Visible = True
                DetailGrid.Cols("ColPendingQty").Visible = True

                Dim iShopTypeDisc, iCustDisc, iDiscPerAmt, iDiscBaht, iTotalCoupon As Double
                Dim iUseDisc, iSubTotal, iTotalAfterDisc, iVatAmount, iNetTotal As Double
                ' The ten variables are passed for SumAmount to fill from the rows just built. The
                ' labels below then show these recalculated totals instead of the header's stored
                ' ones.
                SumAmount(iShopTypeDisc, iCustDisc, iDiscPerAmt, iDiscBaht, iTotalCoupon, iUseDisc, iSubTotal, iTotalAfterDisc, iVatAmount, iNetTotal)

                Me.lblSubTotal.Text = iSubTotal.ToString("#,##0.00")
                Me.lblManualDisc.Text = (iDiscPerAmt + iDiscBaht + iTotalCoupon + iUseDisc).ToString("#,##0.00")
                Me.lblBillDisc.Text = iCustDisc.ToString("#,##0.00")
                Me.lblNetTotal.Text = iNetTotal.ToString("#,##0.00")

            Catch ex As Exception
                ' Error 91 (object variable not set) is swallowed without a message; any other
                ' error is reported.
                If Err.Number <> 91 Then
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try


        Catch ex As Exception
            MessageBox.Show(ex.Message, "DisplayRequestProduct", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The cursor reset, progress dialog close and form re-enable run in Finally, so the
            ' form is usable again even after an exception.
            Cursor.Current = Cursors.Default

            frmProgressDialog.TopMost = False
            frmProgressDialog.Close()
            Me.Enabled = True
        End Try

    End Function

    ''' <summary>
    ''' Sums the volume and weight columns for current stock, requisition and total over the grid's
    ''' data rows, and writes each result to a four-decimal label.
    ''' </summary>
    Private Sub SumVolume()
        Dim iRow As Integer
        Dim iCurrentVolume As Double = 0.0
        Dim iRequisVolume As Double = 0.0
        Dim iTotalVolume As Double = 0.0
        Dim iCurrentWeight As Double = 0.0
        Dim iRequisWeight As Double = 0.0
        Dim iTotalWeight As Double = 0.0

        With DetailGrid
            ' Starts at 1 to skip the header row and stops at Count - 2 to skip the trailing row.
            ' For example, Count 5 sums rows 1 to 3.
            For iRow = 1 To .Rows.Count - 2
                iCurrentVolume += .Item(iRow, "ColCurrentStockVolume")
                iRequisVolume += .Item(iRow, "ColRequisVolume")
                iTotalVolume += .Item(iRow, "ColTotalVolume")

                iCurrentWeight += .Item(iRow, "ColCurrentStockWeight")
                iRequisWeight += .Item(iRow, "ColRequisWeight")
                iTotalWeight += .Item(iRow, "ColTotalWeight")

            Next
        End With

        lbTotalCurrentVolume.Text = Format(iCurrentVolume, "0.0000")
        lbTotalRequisVolume.Text = Format(iRequisVolume, "0.0000")
        lbTotalVolume.Text = Format(iTotalVolume, "0.0000")

        lbTotalCurrentWeight.Text = Format(iCurrentWeight, "0.0000")
        lbTotalRequisWeight.Text = Format(iRequisWeight, "0.0000")
        lbTotalWeight.Text = Format(iTotalWeight, "0.0000")

        ' The totals are rebuilt from the rounded current figure shown in the label plus the
        ' unrounded requisition, replacing the summed total columns. For example, current 1.23456
        ' (shown as 1.2346) plus 0.5 gives 1.7346.
        iTotalVolume = CV.Double(lbTotalCurrentVolume.Text) + iRequisVolume
        iTotalWeight = CV.Double(lbTotalCurrentWeight.Text) + iRequisWeight

        lbTotalVolume.Text = Format(iTotalVolume, "0.0000")
        lbTotalWeight.Text = Format(iTotalWeight, "0.0000")
    End Sub

#End Region

End Class
