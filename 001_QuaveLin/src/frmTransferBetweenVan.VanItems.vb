' Lets the user build a list of items to transfer from a source salesman's van or warehouse to a
' destination salesman's van. The Show_*Info routines look up salesman and van records and fill
' the From and To labels, recording the source warehouse code in _Current_WHCode. GetProductRecord
' fills the item panel with unit choices, price, per-unit volume and weight, and current stock
' taken from the selected source. AddItemToDetailGrid reads those labels and writes a validated
' row into DetailGrid. GetProductRecord must run before AddItemToDetailGrid, because it fills the
' labels and ComboUnit that the add step reads and it sets NewRecord.
Partial Public Class frmTransferBetweenVan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums the volume and weight of all stock on a van and hands the totals back through the ByRef
    ''' TotalVolume and TotalWeight arguments. Both totals are reset to zero first, so an empty van
    ''' or a failed query leaves them at zero.
    ''' </summary>
    Private Function Get_OnVan_Volume(ByVal VanNo As String, ByRef TotalVolume As Double, ByRef TotalWeight As Double) As Boolean
        Dim ostk As New StockOnVan
        Dim DS As DataSet
        Dim ItemCode As String
        Dim Qty As Integer
        Dim Weight As Double
        Dim Factor4 As Double
        Dim TotalStock As Integer

        Try
            TotalVolume = 0
            TotalWeight = 0
            DS = New DataSet
            DS = ostk.Select_StockOnVan(DS, VanNo)

            For Each dr As DataRow In DS.Tables("StockOnVan").Rows
                ItemCode = CV.String(dr("ItemCode"))
                Qty = CInt(CV.Double(dr("OnhandQty")))

                Weight = CV.Double(dr("Weight"))
                Factor4 = CV.Double(dr("Factor4"))
                ' Reset for every row so a lookup that does not change TotalStock adds nothing,
                ' instead of repeating the previous item's count.
                TotalStock = 0
                StkBO.GetOnhandTotalUnit(VanNo, ItemCode, Qty, TotalStock)
                ' Per-unit factor times unit count; for example Factor4 0.5 with TotalStock 40
                ' adds 20 to the van's volume.
                TotalVolume += CV.Double(Factor4 * TotalStock)
                TotalWeight += CV.Double(Weight * TotalStock)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try
    End Function

    ''' <summary>
    ''' Fills the source-side salesman fields and then loads that salesman's van into the source
    ''' fields. It returns True whether or not the salesman exists, and the default False only when
    ''' an exception is caught.
    ''' </summary>
    Private Function Show_SalesInfo_From(ByVal iSalesNo As String, ByVal iShowMSG As Boolean) As Boolean
        Try
            rSales = SalesObj.Get_Sales(iSalesNo)
            With rSales
                If .IsRecord = True Then
                    txtFromSales.Text = .SalesNo
                    lblFromSales.Text = .SalesName
                    lblFromVanNo.Text = .VanNo
                    ' Cascades to the van lookup, which also sets _Current_WHCode for the source
                    ' side.
                    Show_VanInfo_From(.VanNo)
                Else
                    ' An unknown salesman clears the whole source block, including the van fields
                    ' that Show_VanInfo_From would otherwise fill.
                    txtFromSales.Text = ""
                    lblFromSales.Text = ""
                    lblFromVanNo.Text = ""
                    lblFromVanDesc.Text = ""
                    lblFromVolume.Text = "0.0000"
                    If iShowMSG Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "FromSales", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo_From", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Shows the source van's description and capacity volume and records its warehouse code in
    ''' _Current_WHCode. Any failure path stores "-1", so later code always gets a definite value
    ''' for the source warehouse.
    ''' </summary>
    Private Function Show_VanInfo_From(ByVal iVanNo As String) As Boolean
        Try
            rVan = VanObj.Get_Van(iVanNo)
            With rVan
                If .IsRecord = True Then
                    lblFromVanDesc.Text = .VanDesc
                    lblFromVolume.Text = .Volume.ToString("###0.0000")
                    ' A van with no warehouse code is treated the same as a missing van.
                    If .WHCode = "" Then
                        _Current_WHCode = "-1"
                    Else
                        _Current_WHCode = .WHCode
                    End If
                Else
                    lblFromVanDesc.Text = ""
                    lblFromVolume.Text = "0.0000"
                    _Current_WHCode = "-1"
                End If
            End With

            Return True
        Catch ex As Exception
            _Current_WHCode = "-1"
            MessageBox.Show(ex.Message, "Show_VanInfo_From", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Destination-side counterpart of Show_SalesInfo_From, writing to the To fields and cascading
    ''' to Show_VanInfo.
    ''' </summary>
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean) As Boolean
        Try
            rSales = SalesObj.Get_Sales(iSalesNo)
            With rSales
                If .IsRecord = True Then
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
                    If iShowMSG Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "SalesNo", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Shows the destination van's description and volume. Unlike the source side, a successful
    ''' lookup leaves _Current_WHCode untouched, and a missing van or an error sets it to "" rather
    ''' than "-1".
    ''' </summary>
    Private Function Show_VanInfo(ByVal iVanNo As String) As Boolean
        Try
            rVan = VanObj.Get_Van(iVanNo)
            With rVan
                If .IsRecord = True Then
                    lblVanDesc.Text = .VanDesc
                    lblVolume.Text = .Volume.ToString("###0.0000")
                Else
                    lblVanDesc.Text = ""
                    lblVolume.Text = "0.0000"
                    _Current_WHCode = ""
                End If
            End With

            Return True
        Catch ex As Exception
            _Current_WHCode = ""
            MessageBox.Show(ex.Message, "Show_VanInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads one item into the entry panel and returns True only for an existing item whose
    ''' IsCancel is "0". Held or cancelled items clear the panel and warn the user, while unknown
    ''' items clear it silently.
    ''' </summary>
    Private Function GetProductRecord(ByVal iItemCode As String) As Boolean
        Dim rProd As Product.ProductType = New Product.ProductType
        Dim _TotalStock As Integer = 0
        Try
            ' Units are loaded before the product lookup because the price lookup below reads
            ' ComboUnit.SelectedValue.
            UnitBO_Obj.LoadItemUnitToCombo(ComboUnit, iItemCode)

            If rdoVan.Checked Then
                ' In van mode the product is read in the context of the salesman in txtSalesNo. In
                ' warehouse mode it is a plain item lookup.
                rProd = ProdObj.Get_Product_by_Salesman_Product(iItemCode, txtSalesNo.Text.Trim)
            ElseIf rdoWH.Checked Then
                rProd = ProdObj.GetProduct(iItemCode)
            End If

            If rProd.IsRecord = True Then
                If rProd.IsCancel = "0" Then
                    lbItemDesc.Text = rProd.ItemDesc
                    lbPrice.Text = UnitBO_Obj.GetItemUnitPrice(ComboUnit.SelectedValue, rProd.ItemCode)

                    If IsDBNull(rProd.Factor4) Then
                        lbItemVolume.Text = 0
                    Else
                        lbItemVolume.Text = Format(rProd.Factor4, "0.0000")
                    End If
                    If IsDBNull(rProd.Weight) Then
                        lbItemWeight.Text = 0
                    Else
                        lbItemWeight.Text = Format(rProd.Weight, "0.0000")
                    End If
                    ' Stock comes from the source van label or the source warehouse text box, and
                    ' from the damage count or the on-hand count depending on rdoTransferDamage.
                    ' The label shows the call's return value, while _TotalStock is used for the
                    ' volume and weight below.
                    If rdoVan.Checked Then
                        If rdoTransferDamage.Checked Then
                            lbCurrentStock.Text = StkBO.Get_Damage_TotalUnit(lblFromVanNo.Text, rProd.ItemCode, _TotalStock)
                        Else
                            lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(lblFromVanNo.Text, rProd.ItemCode, _TotalStock)
                        End If
                    ElseIf rdoWH.Checked Then
                        If rdoTransferDamage.Checked Then
                            lbCurrentStock.Text = StkBO.Get_Damage_TotalUnit(txtFromWarehouse.Text, rProd.ItemCode, _TotalStock)
                        Else
                            lbCurrentStock.Text = StkBO.GetOnhandTotalUnit(txtFromWarehouse.Text, rProd.ItemCode, _TotalStock)
                        End If
                    End If

                    ' For example, Factor4 0.0250 with _TotalStock 400 shows a current volume of
                    ' 10.
                    lbCurrentVolume.Text = Convert.ToString(rProd.Factor4 * _TotalStock)
                    lbCurrentWeight.Text = Convert.ToString(rProd.Weight * _TotalStock)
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
        ' Runs after every outcome, including a caught exception, so the next AddItemToDetailGrid
        ' treats the entry as a new row unless other code clears NewRecord first.
        NewRecord = True
    End Function

    ''' <summary>
    ''' Validates the entry panel and writes it into DetailGrid, either as a new row or over the row
    ''' numbered in lblSeq. It returns False and moves focus to the offending field on any
    ''' rejection.
    ''' </summary>
    Private Function AddItemToDetailGrid() As Boolean
        Dim seq As Short
        Dim UnitCode As String
        Dim UnitName As String
        Dim Qty As Integer
        Dim i As Integer
        Dim ColQty As Double
        Dim ColTotalVolume As Double
        Dim ColTotalWeight As Double

        If ComboUnit.SelectedIndex = -1 Then
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ComboUnit.Focus()
            Return False
        End If

        Try
            Dim factor As Integer
            Dim Price As Double
            Dim Cost As Double

            UnitCode = CV.String(ComboUnit.SelectedValue)
            UnitName = ComboUnit.Text
            UnitBO_Obj.GetItemUnitInfo(UnitCode, txtItemCode.Text, factor, Price, Cost)

            ' A zero factor means the unit was not found for this item. Continuing would also make
            ' ColStockQty zero.
            If factor = 0 Then
                Beep()
                txtItemCode.Focus()
                Return False
            End If
            If txtQty.Text = "" Then
                Beep()
                txtQty.Focus()
                Return False
            End If
            ' Non-numeric text makes CInt throw, which the Catch reports before returning False.
            If CInt(txtQty.Text) = 0 Then
                Beep()
                txtQty.Focus()
                Return False
            End If

            Qty = CInt(txtQty.Text)

            ' Extra volume from this entry; for example 0.0250 per unit times Qty 12 gives 0.3,
            ' and with a current volume of 10 the row total is 10.3.
            Dim RequisVolume As Double = CV.Double(lbItemVolume.Text)
            RequisVolume = RequisVolume * Qty
            ColTotalVolume = CV.Double(lbCurrentVolume.Text)
            Dim TotalVolume As Double = RequisVolume + ColTotalVolume

            Dim RequisWeight As Double = CV.Double(lbItemWeight.Text)
            RequisWeight = RequisWeight * Qty
            ColTotalWeight = CV.Double(lbCurrentWeight.Text)
            Dim TotalWeight As Double = RequisWeight + ColTotalWeight

            seq = CV.Integer(lblSeq.Text)

            ' Scans rows 1 through Count-2. A row counts as a duplicate when both its item code
            ' (in column 1, compared trimmed and case-insensitive) and its unit code match, so one
            ' item may appear once per unit.
            For i = 1 To DetailGrid.Rows.Count - 2
                If (UCase$(Trim(txtItemCode.Text)) = UCase$(Trim(CStr(DetailGrid.Item(i, 1)))) And DetailGrid.Item(i, "ColUnitCode") = UnitCode) Then
                    If NewRecord = True Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        txtQty.Text = ""
                        txtQty.Focus()
                        txtQty.SelectAll()
                        Return False
                    Else
                        ' During an edit, a match is allowed only at the row being edited.
                        If seq <> i Then
                            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The item code is duplicate."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            txtQty.Text = ""
                            txtQty.Focus()
                            txtQty.SelectAll()
                            Return False
                        End If
                    End If
                End If
            Next


            With DetailGrid
                If NewRecord = True Then
                    ' A new row is appended only when the code differs from _Edit_ItemCode.
                    ' Otherwise seq still holds lblSeq and that row is overwritten.
                    If _Edit_ItemCode <> txtItemCode.Text.Trim Then
                        ' Inserts at Count-1, so the new row goes just before the last grid row,
                        ' and seq then points to it.
                        seq = Convert.ToString(DetailGrid.Rows.Count - 1)
                        .Rows.Insert(seq)
                        .Item(seq, "ColSuggestQty") = 0
                    End If
                End If

                ' Line amount, for example 12 units at price 3.5 gives 42.
                ColQty = Qty * Price

                .Item(seq, "ColSeq") = seq
                .Item(seq, "ColItemCode") = txtItemCode.Text
                .Item(seq, "ColDescription") = lbItemDesc.Text
                .Item(seq, "ColCurrentStock") = lbCurrentStock.Text
                .Item(seq, "ColCurrentStockVolume") = ColTotalVolume
                .Item(seq, "ColCurrentStockWeight") = ColTotalWeight
                .Item(seq, "ColQty") = Qty
                ' Quantity in base units, for example 12 of a unit whose factor is 24 gives 288.
                .Item(seq, "ColStockQty") = Qty * factor
                .Item(seq, "ColUnitCode") = UnitCode
                .Item(seq, "ColUnitFactor") = factor
                .Item(seq, "ColUnitName") = UnitName
                .Item(seq, "ColCost") = Cost
                .Item(seq, "ColPrice") = Price
                .Item(seq, "ColAmount") = ColQty
                .Item(seq, "ColRequisVolume") = RequisVolume
                .Item(seq, "ColTotalVolume") = TotalVolume
                .Item(seq, "ColRequisWeight") = RequisWeight
                .Item(seq, "ColTotalWeight") = TotalWeight

                If NewRecord = True Then
                    ' Selects the newly added row. Edited rows keep the current selection.
                    .Row = seq
                End If
            End With


            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "AddItemToDetailGrid", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

End Class
