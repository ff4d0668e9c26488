' Fills the van-transfer entry fields for one item and then writes that entry into the detail
' grid. GetProductRecord looks up the item for the salesman and fills description, price, volume,
' weight and van and warehouse stock, then calls Request_All and Coverage_Day for the request and
' coverage labels. AddItemToDetailGrid reads those same labels back, so GetProductRecord must have
' run for the current item first. Both share the NewRecord flag: GetProductRecord sets it to True,
' and AddItemToDetailGrid then adds a new row instead of rewriting the row named by lblSeq.
' Request_Over_WH separately checks whether a code's requests exceed its on-hand quantity.
Partial Public Class frmTransferToVan
    Inherits System.Windows.Forms.Form

#Region " Private Function "

    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim ProdRecord As Product.ProductType = New Product.ProductType
        Dim lblCurrentStockUnit As Integer

        Try
            ' The unit combo is loaded before the product lookup because the price below is read
            ' for whatever unit ComboUnit selects after loading.
            UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, iItemCode)

            ProdRecord = ProdObj.Get_Product_by_Salesman_Product(iItemCode, txtSalesNo.Text.Trim)
            If ProdRecord.IsRecord = True Then
                ' Check Cancelation
                If ProdRecord.IsCancel = "0" Then
                    lbItemDesc.Text = ProdRecord.ItemDesc
                    lbPrice.Text = UnitBO_Obj.GetItemUnitPrice(ComboUnit.SelectedValue, ProdRecord.ItemCode)
                    ' Missing volume or weight is shown as 0, so AddItemToDetailGrid later
                    ' multiplies 0 instead of failing on an empty label.
                    If IsDBNull(ProdRecord.Factor4) Then
                        lbItemVolume.Text = 0
                    Else
                        lbItemVolume.Text = Format(ProdRecord.Factor4, "0.0000")
                    End If
                    If IsDBNull(ProdRecord.Weight) Then
                        lbItemWeight.Text = 0
                    Else
                        lbItemWeight.Text = Format(ProdRecord.Weight, "0.0000")
                    End If

                    ' The same unit-count variable is passed to GetOnhandTotalUnit and then used
                    ' as the multiplier for current volume and weight; the warehouse call on the
                    ' next line reuses it after those products are taken.
                    lblCurrentStock.Text = StkBO.GetOnhandTotalUnit(lblVanNo.Text, ProdRecord.ItemCode, lblCurrentStockUnit)
                    lbCurrentVolume.Text = Convert.ToString(ProdRecord.Factor4 * lblCurrentStockUnit)
                    lbCurrentWeight.Text = Convert.ToString(ProdRecord.Weight * lblCurrentStockUnit)

                    lblWHStock.Text = StkBO.GetOnhandTotalUnit(txtWarehouse.Text, ProdRecord.ItemCode, lblCurrentStockUnit)
                    lblRequestAll.Text = Request_All(txtWarehouse.Text, ProdRecord.ItemCode)
                    lblRequestQty.Text = ""
                    lblRequestQty.Tag = 0
                    ' Coverage is judged over the last 3 months and includes whatever quantity is
                    ' already typed in txtQty, because this path does not clear that box.
                    lblCoverageDay.Text = Coverage_Day(3, lblVanNo.Text, ProdRecord.ItemCode, ComboUnit.SelectedValue.ToString, CV.Integer(txtQty.Text))

                    GetProductRecord = True
                Else
                    ' Cancelled or held item: the fields are cleared and a warning is shown. A
                    ' missing record clears the same fields but shows no warning.
                    lbItemDesc.Text = ""
                    txtQty.Text = ""
                    lbPrice.Text = ""
                    lblCurrentStock.Text = ""
                    lbCurrentVolume.Text = ""
                    lbItemVolume.Text = ""
                    lbCurrentWeight.Text = ""
                    lbItemWeight.Text = ""
                    ComboUnit.Text = ""

                    MessageAlert.Show_NoHeader(LanguageRM.Get_Language_ExactData("The item is invalid or it is hold."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    GetProductRecord = False
                End If
            Else
                lbItemDesc.Text = ""
                txtQty.Text = ""
                lbPrice.Text = ""
                lblCurrentStock.Text = ""
                lbCurrentVolume.Text = ""
                lbItemVolume.Text = ""
                lbCurrentWeight.Text = ""
                lbItemWeight.Text = ""
                ComboUnit.Text = ""

                GetProductRecord = False
            End If

        Catch ex As Exception
            ' After an error the function returns its default False.
            MessageBox.Show(ex.Message, "GetProductRecord", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs on every path, including errors, so after any lookup AddItemToDetailGrid treats the
        ' entry as a new line.
        NewRecord = True

    End Function
    Private Function Request_All(ByVal iWHCode As String, ByVal iItemCode As String) As String
        Dim ReqBO As New Request
        Dim UnitBO_Obj As New UnitOfItem
        Dim iValue As Integer
        Dim DisTxt As String
        Dim stData As DataTable = New DataTable
        Dim DefaultUnitQty As Integer
        Dim BiggestUnitFactor As Single

        Try
            iValue = ReqBO.Get_Request_All_Item(iWHCode, iItemCode)
            BiggestUnitFactor = UnitBO_Obj.GetBiggestUnitFactor(iItemCode)

            ' GetOnhandByUnit splits the total requested quantity into rows per unit, and each row
            ' adds "qty unit " to the text. For example, two rows give something like "2 CS 5 PC
            ' ". Any error returns an empty string.
            stData = StkBO.GetOnhandByUnit(iItemCode, iValue)
            For Each dRow As DataRow In stData.Rows
                If DefaultUnitQty = 0 And dRow("UnitFactor") = BiggestUnitFactor Then
                    DefaultUnitQty = CV.Integer(dRow("UnitQty"))
                End If
                DisTxt = DisTxt & CV.Integer(dRow("UnitQty")) & " " & CV.String(dRow("UnitName")) & " "
            Next

        Catch ex As Exception
            DisTxt = ""
        End Try
        Return DisTxt
    End Function
    Private Function Coverage_Day(ByVal iMonth As Short, ByVal iVanNo As String, ByVal iItemCode As String, ByVal iUnitCode As String, ByVal iQtyCS As Integer) As String

        ' function: นับ coverage โดยให้คิดจาก Stock รวมของรถ
        Dim DailySale, CoverageDays As Integer
        Dim Qty As Long
        Dim StartDate, EndDate As String
        Dim CurDate As Date = Today
        Dim working As Integer = 24
        Dim SaleOut As Long

        Try
            ' get from date
            CurDate = Today
            ' Start is the month iMonth months back and end is last month, both as "yyyy/MM". With
            ' iMonth = 3 in May this gives 2 to 4 (February to April), three whole months that
            ' leave out the current one.
            StartDate = CurDate.AddMonths(-iMonth).Year.ToString("0000") & "/" & CurDate.AddMonths(-iMonth).Month.ToString("00")
            ' get to date
            CurDate = Today
            EndDate = CurDate.AddMonths(-1).Year.ToString("0000") & "/" & CurDate.AddMonths(-1).Month.ToString("00")

            ' Get Daily Sale
            SaleOut = TransacObj.Get_Coverage(iVanNo, iItemCode, StartDate, EndDate)

            ' Get Current Stock 
            Dim stkVan As New StockOnVan
            Qty = stkVan.GetOnhandQty(iVanNo, iItemCode)
            Dim UnitOfItemObj As New UnitOfItem
            Dim Factor As Double = UnitOfItemObj.GetUnitFactor(iItemCode, iUnitCode)
            ' The typed quantity is converted to base units with the unit factor. For example, 50
            ' on the van plus 2 units of factor 12 gives 74.
            Qty = Qty + (iQtyCS * Factor)

            ' Average daily sale
            DailySale = SaleOut / (working * iMonth)
            If DailySale > 0 Then
                ' Integer division: 74 \ 10 = 7, shown as "7 Day".
                CoverageDays = Qty \ DailySale
            Else
                CoverageDays = 0
            End If

            If CoverageDays > 0 Then
                Coverage_Day = CoverageDays.ToString("##0") & " Day"
            Else
                Coverage_Day = "N/A"
            End If

        Catch ex As Exception
            Coverage_Day = "N/A"
            MessageBox.Show(ex.Message, "Coverage_Day", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function Request_Over_WH(ByVal iVanNo As String, ByVal iItemCode As String) As Boolean
        Dim Qty, QtyRequest As Integer
        Dim stkVan As New StockOnVan
        Dim ReqBO As New Request

        Try
            ' True when the on-hand quantity for iVanNo is below the total requested for that same
            ' code. An error counts as not over.
            Request_Over_WH = False

            Qty = stkVan.GetOnhandQty(iVanNo, iItemCode)
            QtyRequest = ReqBO.Get_Request_All_Item(iVanNo, iItemCode)
            If Qty < QtyRequest Then
                Request_Over_WH = True
            Else
                Request_Over_WH = False
            End If

        Catch ex As Exception
            Request_Over_WH = False
        End Try
    End Function
    Private Function AddItemToDetailGrid() As Boolean
        Dim Row As Short
        Dim Loop1 As Integer, iQty As Integer
        Dim Amount As Double, ActualCost As Double, ActualPrice As Double
        Dim ActualUnitName As String, Factor As Integer
        Dim ActualUnitCode As String
        Dim RequisVolume, CurrentRequisVolume, TotalVolume As Double
        Dim RequisWeight, CurrentRequisWeight, TotalWeight As Double

        ' No unit selected means no unit code to store or to match duplicates on.
        If ComboUnit.SelectedIndex = -1 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ComboUnit.Focus()
            Return False
        End If

        Try
            ' Get Unit Details
            ActualUnitCode = ComboUnit.SelectedValue
            ActualUnitName = ComboUnit.Text

            UnitBO_Obj.GetItemUnitInfo(ActualUnitCode, txtItemCode.Text, Factor, ActualPrice, ActualCost)

            ' A factor of 0 means no unit info was found for this item and unit, so focus goes
            ' back to the item code.
            If Factor = 0 Then
                Beep()
                txtItemCode.Focus()
                Return False
            End If

            If txtQty.Text = "" Then
                Beep()
                txtQty.Focus()
                Return False
            End If

            ' Non-numeric text makes CInt throw, which reaches the catch and shows the error
            ' instead of beeping.
            If CInt(txtQty.Text) = 0 Then
                Beep()
                txtQty.Focus()
                Return False
            End If

            iQty = txtQty.Text

            RequisVolume = CV.Double(lbItemVolume.Text)
            ' Per-item volume times quantity, plus the van's current volume. For example, 0.0125 ×
            ' 4 = 0.05, plus 0.3 gives a total of 0.35. Weight is computed the same way below.
            RequisVolume = RequisVolume * iQty
            CurrentRequisVolume = CV.Double(lbCurrentVolume.Text)
            TotalVolume = RequisVolume + CurrentRequisVolume

            RequisWeight = CV.Double(lbItemWeight.Text)
            RequisWeight = RequisWeight * iQty
            CurrentRequisWeight = CV.Double(lbCurrentWeight.Text)
            TotalWeight = RequisWeight + CurrentRequisWeight

            Row = CV.Integer(lblSeq.Text)
            With DetailGrid
                ' Scans from row 1 to the row before the last one. A line counts as a duplicate
                ' only when both item code (trimmed, case-insensitive) and unit code match, so the
                ' same item in another unit is allowed.
                For Loop1 = 1 To .Rows.Count - 2
                    If UCase(Trim(txtItemCode.Text)) = UCase(Trim(.Item(Loop1, 1))) And .Item(Loop1, "ColUnitCode") = ActualUnitCode Then
                        If NewRecord = True Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            txtQty.Text = ""
                            txtQty.Focus()
                            txtQty.SelectAll()
                            Return False
                        Else
                            ' In edit mode, a match on the row being edited (lblSeq) is that same
                            ' line, so only matches on other rows are rejected.
                            If Row <> Loop1 Then
                                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                txtQty.Text = ""
                                txtQty.Focus()
                                txtQty.SelectAll()
                                Return False
                            End If
                        End If
                    End If
                Next
            End With

            With DetailGrid
                If NewRecord = True Then
                    ' A new line is inserted just before the last grid row. If the item code
                    ' equals _Edit_ItemCode, no row is inserted and Row keeps the lblSeq value, so
                    ' that row is overwritten.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        Row = Convert.ToString(DetailGrid.Rows.Count - 1)
                        .Rows.Insert(Row)
                        .Item(Row, "ColSuggestQty") = 0
                    End If
                End If

                Amount = iQty * ActualPrice
                ' The sequence stored is the grid row index itself.
                .Item(Row, "ColSeq") = Row
                .Item(Row, "ColItemCode") = txtItemCode.Text
                .Item(Row, "ColDescription") = lbItemDesc.Text
                .Item(Row, "ColWHStock") = lblWHStock.Text
                .Item(Row, "ColRequestAll") = lblRequestAll.Text
                .Item(Row, "ColRequestQty") = lblRequestQty.Text
                .Item(Row, "ColCoverage") = lblCoverageDay.Text
                .Item(Row, "ColCurrentStock") = lblCurrentStock.Text
                .Item(Row, "ColCurrentStockVolume") = CurrentRequisVolume
                .Item(Row, "ColCurrentStockWeight") = CurrentRequisWeight
                .Item(Row, "ColQty") = iQty
                ' Stock quantity is in base units: 4 units of factor 12 store 48.
                .Item(Row, "ColStockQty") = iQty * Factor
                .Item(Row, "ColUnitCode") = ActualUnitCode
                .Item(Row, "ColUnitFactor") = Factor
                .Item(Row, "ColUnitName") = ActualUnitName
                .Item(Row, "ColCost") = ActualCost
                .Item(Row, "ColPrice") = ActualPrice
                .Item(Row, "ColAmount") = Amount
                .Item(Row, "ColRequisVolume") = RequisVolume
                .Item(Row, "ColTotalVolume") = TotalVolume
                .Item(Row, "ColRequisWeight") = RequisWeight
                .Item(Row, "ColTotalWeight") = TotalWeight

                If NewRecord = True Then
                    ' Only new lines move the grid cursor. An edit leaves the selection where it
                    ' was.
                    .Row = Row     'Jump cursor to new row
                End If
            End With

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AddItemToDetailGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

End Class
