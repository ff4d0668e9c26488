' Partial form class that loads an existing order booking into the invoice screen and supplies
' lookup helpers for salesman, customer, warehouse/van, pay type and stock figures.
' Display_OrderBooking drives the load: it fills the header controls from Get_OB_Header, calls
' Show_SalesInfo, Show_CustomerInfo and Show_Warehouse_and_Van in that order, then rebuilds
' dgvDetail from Get_OB_DetailByDocNo. Show_SalesInfo stores the salesman record in the shared
' rSales field, which Show_Warehouse_and_Van reads afterwards, so salesman lookup must come before
' the warehouse/van display. The remaining helpers compute text for stock requests and coverage
' days from van stock, request totals and unit factors.
Partial Public Class frmCreateInvoice
    Inherits System.Windows.Forms.Form

#Region "Order Booking"

    Private Function Display_OrderBooking(ByVal iOrderNo As String) As Boolean
        Cursor.Current = Cursors.WaitCursor
        frmProgressDialog.TopMost = True
        frmProgressDialog.Show()
        ' LoadedForm stays False while controls are filled and is set back to True in the Finally
        ' block, whether or not loading succeeds.
        Me.LoadedForm = False
        Try
            Dim ds As New DataSet
            Dim dsDoc As New DataSet
            Dim dr As DataRow
            Dim drD As DataRow
            Dim BranchCode As String = ""
            Dim TotalDisc As Double
            Dim TotalManualDisc As Double

            Try
                ' Only the first OBHeader row is used. When there is none, the Else branch resets
                ' the header controls, and the function's default result of False is returned.
                ds = TransacObj.Get_OB_Header(iOrderNo)
                If ds.Tables("OBHeader").Rows.Count > 0 Then
                    dr = ds.Tables("OBHeader").Rows(0)

                    If CV.String(dr("OrderDate")) <> "" Then
                        Me.dtRefDocDate.Value = RevertDateFormat(dr("OrderDate"))
                    End If
                    ' A ShipDate that cannot be converted is ignored, so dtShipDate keeps whatever
                    ' value it had before.
                    Try
                        Me.dtShipDate.Value = RevertDateFormat(dr("ShipDate"))
                    Catch ex As Exception
                    End Try
                    Me.txtShipTo.Text = CV.String(dr("ShipAddr"))
                    Me.txtSalesNo.Text = dr("SalesNo")
                    ' Show_SalesInfo fills txtSalesNo and rSales. The two calls that follow depend
                    ' on them: Show_CustomerInfo reads txtSalesNo for one-time customers, and
                    ' Show_Warehouse_and_Van reads rSales.
                    Show_SalesInfo(Me.txtSalesNo.Text, True, BranchCode)
                    Call Show_CustomerInfo(dr("CustNo"))
                    Me.txtNote.Text = CV.String(dr("Note"))
                    Me.Show_Warehouse_and_Van()

                    Me.lblSubTotal.Text = CV.Double(dr("TotalBeforeDisc")).ToString("#,##0.00")
                    ' Automatic bill discount (customer plus shop type) and manual discount
                    ' (percent amount plus baht) are shown separately and then summed. For
                    ' example, CustDisc 50 and ShopTypeDisc 20 give 70, DiscPerAmt 30 and DiscBaht
                    ' 10 give 40, and the total bill discount shown is 110.00.
                    TotalDisc = CV.Double(dr("CustDisc")) + CV.Double(dr("ShopTypeDisc"))
                    TotalManualDisc = CV.Double(dr("DiscPerAmt")) + CV.Double(dr("DiscBaht"))
                    Me.txtBillDiscount.Text = TotalDisc.ToString("#,##0.00")
                    Me.txtDiscPerH.Text = CV.Double(dr("DiscPer")).ToString("#,##0.00")
                    Me.txtDiscBahtH.Text = CV.Double(dr("DiscBaht")).ToString("#,##0.00")
                    Me.lblManualDiscount.Text = TotalManualDisc.ToString("#,##0.00")
                    Me.lblTotalBillDiscount.Text = (TotalDisc + TotalManualDisc).ToString("#,##0.00")
                    Me.lblBeforeVatTotal.Text = CV.Double(dr("TotalAfterDisc")).ToString("#,##0.00")
                    Me.lblVatTotal.Text = CV.Double(dr("VatTotal")).ToString("#,##0.00")
                    Me.lblNetTotal.Text = CV.Double(dr("NetTotal")).ToString("#,##0.00")

                    BranchCode_OB = CV.String(dr("BranchCode"))
                    CompanyID_OB = CV.String(dr("CompanyID"))
                    ' True is returned only when a header row was found and displayed. Errors in
                    ' the detail section do not change this result.
                    Display_OrderBooking = True
                Else
                    Me.dtRefDocDate.Value = Today.Date
                    Me.txtWarehouse.Text = ""
                    Me.lblWarehouse.Text = ""
                    Me.txtSalesNo.Text = ""
                    Me.lblSalesDesc.Text = ""
                    Me.txtCustNo.Text = ""
                    Me.lblCustName.Text = ""
                    Me.dtShipDate.Value = Today.Date
                    Me.txtShipTo.Text = ""
                    Me.txtNote.Text = ""
                    BranchCode_OB = ""
                    CompanyID_OB = ""
                End If
                Me.lblLastModified.Text = ""
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Display_OrderBooking : Header", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Try
                ' The grid is cleared first so that loading another order does not append to rows
                ' left from an earlier one.
                Call ClearDetailGrid()
                dsDoc = TransacObj.Get_OB_DetailByDocNo(iOrderNo)
                Dim RowDt As DataRowCollection = dsDoc.Tables("OBDetail").Rows
                Dim intRow As Short = 0
                Dim MaxRowDT As Short = 0

                For Each drD In RowDt
                    With Me.dgvDetail
                        ' Inserting at the current row count appends each row at the end, while
                        ' intRow supplies the 1-based sequence shown in ColSeq.
                        MaxRowDT = .Rows.Count
                        intRow += 1
                        Dim ItemDiscPer As Double = CV.Double(drD("ItemDiscPerAmt"))
                        Dim ItemDiscBaht As Double = CV.Double(drD("ItemDiscBaht"))
                        ' Other discount combines four allocated amounts: average group discount,
                        ' free item discount, free average group discount and combo set discount.
                        Dim OtherDisc As Double = CV.Double(drD("AvgGroupDisc")) + CV.Double(drD("FreeItemDisc")) + CV.Double(drD("FreeAvgGroupDisc"))
                        OtherDisc += CV.Double(drD("AvgDiscComboSet"))
                        Dim AvgBillDisc As Double = CV.Double(drD("AvgCustDisc")) + CV.Double(drD("AvgShopTypeDisc"))
                        ' Quantity is stored in base units and converted to cases by dividing by
                        ' UnitFactor. CInt rounds to nearest with ties to even: 25 / 12 gives 2,
                        ' and 30 / 12 = 2.5 also gives 2.
                        Dim OrderCS As Integer = CInt(CV.Integer(drD("OrderQty")) / CV.Double(drD("UnitFactor")))

                        .Rows.Insert(MaxRowDT)
                        .Rows(MaxRowDT).Cells("ColSeq").Value = intRow
                        .Rows(MaxRowDT).Cells("ColItemCode").Value = CV.String(drD("ItemCode"))
                        .Rows(MaxRowDT).Cells("ColDesc").Value = CV.String(drD("ItemDesc"))
                        .Rows(MaxRowDT).Cells("ColQtyCS").Value = OrderCS
                        .Rows(MaxRowDT).Cells("ColUnit").Value = CV.String(drD("UnitName"))
                        .Rows(MaxRowDT).Cells("ColPrice").Value = CV.StringMoney(CV.Double(drD("Price")), 2)
                        .Rows(MaxRowDT).Cells("ColAmount").Value = CV.StringMoney(CV.Double(drD("Amount")), 2)
                        .Rows(MaxRowDT).Cells("ColItemDisc").Value = CV.StringMoney(CV.Double(drD("ItemDisc")), 2)
                        .Rows(MaxRowDT).Cells("ColItemDiscPer1").Value = CV.Double(drD("DiscLevel1"))
                        .Rows(MaxRowDT).Cells("ColItemDiscPer2").Value = CV.Double(drD("DiscLevel2"))
                        .Rows(MaxRowDT).Cells("ColItemDiscPer3").Value = CV.Double(drD("DiscLevel3"))
                        .Rows(MaxRowDT).Cells("ColItemDiscBaht").Value = CV.StringMoney(CV.Double(drD("ItemDiscBaht")), 2)
                        .Rows(MaxRowDT).Cells("ColOtherDisc").Value = CV.StringMoney(OtherDisc, 2)
                        .Rows(MaxRowDT).Cells("ColNetAmount").Value = CV.StringMoney(CV.Double(drD("NetAmount")), 2)
                        ' VAT is displayed with four decimals, while the other money columns use
                        ' two. The unrounded-to-text value is kept separately in the cell Tag.
                        .Rows(MaxRowDT).Cells("ColVatAmount").Value = CV.StringMoney(CV.Double(drD("VatAmount")), 4)
                        .Rows(MaxRowDT).Cells("ColIsFree").Value = CV.Bit(drD("IsFree"))
                        .Rows(MaxRowDT).Cells("ColQty").Value = CV.Integer(drD("OrderQty"))
                        .Rows(MaxRowDT).Cells("ColUnitCode").Value = CV.String(drD("UnitCode"))
                        .Rows(MaxRowDT).Cells("ColUnitFactor").Value = CV.Double(drD("UnitFactor"))
                        .Rows(MaxRowDT).Cells("ColVatAmount").Tag = Math.Round(CV.Double(drD("VatAmount")), 4) 'Ver3.1.226 รองรับ VatRate 2 หลัก
                        'Display Discount QC
                        .Rows(MaxRowDT).Cells("ColAvgBillDisc").Value = AvgBillDisc
                        .Rows(MaxRowDT).Cells("ColAvgDiscPer").Value = CV.Double(drD("AvgDiscPer"))
                        .Rows(MaxRowDT).Cells("ColAvgDiscBaht").Value = CV.Double(drD("AvgDiscBaht"))
                        'Display Stock on Van by Van no. , Item code
                        .Rows(MaxRowDT).Cells("ColStockOnVan").Value = Me.StkBO.GetOnhandTotalUnit(Me.txtWarehouse.Text, CV.String(drD("ItemCode")), 1)
                        .Rows(MaxRowDT).Cells("ColFreeBy").Value = CV.String(drD("FreeBy"))
                        .Rows(MaxRowDT).Cells("ColFlagFree").Value = CV.String(drD("FlagFree"))
                        .Rows(MaxRowDT).Cells("ColFreeByPromType").Value = CV.String(drD("FreeByPromType"))
                        .Rows(MaxRowDT).Cells("ColOBSeq").Value = CV.Integer(drD("Seq"))
                    End With
                    ' DoEvents lets the form and the progress dialog repaint between rows during a
                    ' long load.
                    Application.DoEvents()
                Next

            Catch ex As Exception
                ' Errors with number 91 are suppressed without a message. This happens, for
                ' example, when the OBDetail table is absent and .Rows is read on Nothing.
                If Err.Number <> 91 Then
                    MessageBox.Show(ex.Message, "Display_OrderBooking : Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Display_OrderBooking", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            Me.LoadedForm = True
            frmProgressDialog.TopMost = False
            frmProgressDialog.Close()
            ' The form is re-enabled whatever happened during loading.
            Me.Enabled = True
        End Try
    End Function

#End Region


    Public Function Display_PayType(ByVal _Paytype As String) As String
        Dim strPay As String = ""
        ' Matching is case-insensitive through ToUpper. Any code other than CA, CR or CQ returns
        ' an empty string.
        Select Case _Paytype.ToUpper
            Case "CA"
                strPay = LanguageRM.Get_Language("Cash")
            Case "CR"
                strPay = LanguageRM.Get_Language("Credit")
            Case "CQ"
                strPay = LanguageRM.Get_Language("Cheque")
        End Select
        Return strPay
    End Function

    Private Function Show_CustomerInfo(ByVal iCustNo As String) As Boolean
        Dim ds As New DataSet
        Try
            ' A one-time customer's name is looked up by the current salesman number and reference
            ' document number rather than by customer number. For this reason txtSalesNo must
            ' already be filled.
            If CustObj.Exist_Customer_OneTime(iCustNo) Then
                txtCustNo.Text = iCustNo
                Me.lblCustName.Text = CustObj.GetCustomerName_OneTime(Me.txtSalesNo.Text, Me.txtRefDocNo.Text)
            Else
                txtCustNo.Text = iCustNo
                Me.lblCustName.Text = CustObj.GetCustomerName(iCustNo)
            End If
            'calu discount group by item
            Call InvoiceLogic.Get_Promotion_By_Attribute(Me.PromotionObj, iCustNo)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CustomerInfo")
        End Try
    End Function

    ''' <summary>
    ''' The salesman record is cached in rSales for Show_Warehouse_and_Van, and the branch is
    ''' returned through iBranchCode. True means the lookup ran, even when no record was found.
    ''' </summary>
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean, ByRef iBranchCode As String) As Boolean
        Try
            rSales = SalesObj.Get_Sales(iSalesNo)
            With rSales
                If .IsRecord Then
                    Me.txtSalesNo.Text = .SalesNo
                    Me.lblSalesDesc.Text = .SalesName
                    Me.txtWarehouse.Text = .WhsCode
                    iBranchCode = rSales.BranchCode
                Else
                    Me.txtSalesNo.Text = ""
                    Me.lblSalesDesc.Text = ""
                    Me.txtWarehouse.Text = ""
                    iBranchCode = ""
                    If iShowMSG Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman Code"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function Show_Warehouse_and_Van()
        Try
            With Me
                ' The checkbox decides the source: the van number with its description, or the
                ' salesman's warehouse with its name. pnlWarehouse is toggled only when no
                ' salesman is entered. Any error here is swallowed.
                If .chbSelectVan.Checked Then
                    .txtWarehouse.Text = Me.rSales.VanNo
                    .lblWarehouse.Text = Me.VanObj.GetVanDesc(.txtWarehouse.Text)
                    .labelWH.Text = LanguageRM.Get_Language("Van :")
                    If Me.txtSalesNo.Text.Equals("") Then
                        .pnlWarehouse.Enabled = False
                    End If
                Else
                    .txtWarehouse.Text = Me.rSales.WhsCode
                    .lblWarehouse.Text = Me.VanObj.Get_WarehouseName(.txtWarehouse.Text)
                    .labelWH.Text = LanguageRM.Get_Language("Warehouse :")
                    If Me.txtSalesNo.Text.Equals("") Then
                        .pnlWarehouse.Enabled = True
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Function

    Private Function Request_All(ByVal iWHCode As String, ByVal iItemCode As String) As String
        Dim req As New Request
        Dim UnitObj As New UnitOfItem
        Try
            ' The total requested quantity is split by StkBO.GetOnhandByUnit into per-unit
            ' quantities. Each resulting row adds "quantity unit " to the text, for example "2 Box
            ' 5 Piece ". An empty string is returned on error.
            Dim RequestQty As Integer = req.Get_OB_Request_All_Item(iWHCode, iItemCode)
            Dim BiggestUnitFactor As Single = UnitObj.GetBiggestUnitFactor(iItemCode)
            Dim dt As New DataTable
            dt = StkBO.GetOnhandByUnit(iItemCode, RequestQty)
            Dim STR As String
            Dim iQty As Integer
            For Each dr As DataRow In dt.Rows
                If iQty = 0 And dr("UnitFactor") = BiggestUnitFactor Then
                    iQty = CV.Integer(dr("UnitQty"))
                End If
                STR = STR & CV.Integer(dr("UnitQty")) & " " & CV.String(dr("UnitName")) & " "
            Next
            Return STR
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function Coverage_Day(ByVal iMonth As Int16, ByVal iVanNo As String, ByVal iItemCode As String, ByVal iUnitCode As String, ByVal iQtyCS As Integer) As String
        Dim _UnitFactor As Double
        Dim _Coverage_Day As String
        Dim AvgSellQty As Integer
        Dim CoverDays As Integer
        Dim OnVanQty As Int64
        ' A fixed 24 working days per month is used for the daily sales average.
        Dim WorkingDays As Integer = 24
        Dim FrMonth, ToMonth As String
        Dim SO As StockOnVan
        Dim UnitOfItem As UnitOfItem
        Dim dRef As Date = Today

        Try
            dRef = Today()
            ' The sales window runs from iMonth months back to last month, both as "yyyy/MM" text.
            ' For iMonth = 3 it covers the three whole months before the current one.
            FrMonth = dRef.AddMonths(-iMonth).Year.ToString("0000") & "/" & dRef.AddMonths(-iMonth).Month.ToString("00")
            dRef = Today()
            ToMonth = dRef.AddMonths(-1).Year.ToString("0000") & "/" & dRef.AddMonths(-1).Month.ToString("00")
            Dim TotalCS As Long = TransacObj.Get_Coverage(iVanNo, iItemCode, FrMonth, ToMonth)

            SO = New StockOnVan
            OnVanQty = SO.GetOnhandQty(iVanNo, iItemCode)

            UnitOfItem = New UnitOfItem
            _UnitFactor = UnitOfItem.GetUnitFactor(iItemCode, iUnitCode)
            ' The quantity being ordered, converted to base units, is added to the stock on the
            ' van. For example, 150 on the van plus 2 cases at factor 12 gives 174.
            OnVanQty += iQtyCS * _UnitFactor

            ' For iMonth = 3 and TotalCS = 720, the average is 720 / 72 = 10 per day, so 174 \ 10
            ' gives 17 and "17 Day" is returned.
            AvgSellQty = CInt(TotalCS / (WorkingDays * iMonth))

            If AvgSellQty > 0 Then
                CoverDays = OnVanQty \ AvgSellQty
            Else
                CoverDays = 0
            End If

            If CoverDays > 0 Then
                _Coverage_Day = CoverDays.ToString("##0") & " Day"
            Else
                ' Zero average sales or zero cover both produce "N/A". An exception also produces
                ' "N/A", after showing a message.
                _Coverage_Day = "N/A"
            End If
            Return _Coverage_Day

        Catch ex As Exception
            _Coverage_Day = "N/A"
            MessageBox.Show(ex.Message, "Coverage_Day", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return _Coverage_Day
    End Function

    Private Function Request_Over_WH(ByVal iVanNo As String, ByVal iItemCode As String) As Boolean
        Dim StkVan As New StockOnVan
        Dim objReq As New Request
        Dim _IsOver As Boolean = False
        Try
            Dim OnVanQty As Integer = StkVan.GetOnhandQty(iVanNo, iItemCode)
            Dim ReqQty As Integer = objReq.Get_Request_All_Item(iVanNo, iItemCode)
            ' True when the stock on the van is below the total requested for the item. False when
            ' it is not, and also when any call fails.
            If OnVanQty < ReqQty Then
                _IsOver = True
            Else
                _IsOver = False
            End If
            Return _IsOver
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
