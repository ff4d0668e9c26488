' Calculation and display helpers for the order-booking form: van load totals from the stock on a
' van, bill totals with discounts and VAT from the detail grid, customer and salesman lookups that
' fill labels, request-quantity breakdowns and a stock coverage estimate. The helpers read through
' shared objects such as StkBO, CustObj, SalesObj, SysConfObj and TransacObj. Most write straight
' into form labels or text boxes, while SumAmount and Get_OnVan_Volume return their results
' through ByRef parameters. Most errors are caught locally and shown in a message box titled with
' the method name, so callers get a default or partial result rather than an exception.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports GemBox.Spreadsheet

Partial Public Class frmCreateFromOrderBooking
    Inherits System.Windows.Forms.Form

#Region "Var_Declaration"


#End Region

#Region "Function"

    ''' <summary>
    ''' Sums volume (Factor4 × units) and weight (Weight × units) over every StockOnVan row of the
    ''' van and writes both totals to the form labels. For example, a row with Factor4 0.002, Weight
    ''' 1.5 and 10 units adds 0.02 to volume and 15 to weight.
    ''' </summary>
    Private Function Show_OnVan_Volume(ByVal VanNo As String) As Boolean
        ' Calculate Total Volume On Van
        Dim strItemCode As String
        Dim intStkOnvan As Integer
        Dim dblVolume As Double
        Dim dblWeight As Double
        Dim intUnit As Integer

        Dim TotalVolume_CurrentStock As Double = 0
        Dim TotalWeight_CurrentStock As Double = 0

        Dim stkonvan As New StockOnVan
        Try
            Dim dsOnVan As New DataSet
            dsOnVan = stkonvan.Select_StockOnVan(dsOnVan, VanNo)
            For Each drow As DataRow In dsOnVan.Tables("StockOnVan").Rows
                strItemCode = CV.String(drow("ItemCode"))
                intStkOnvan = CV.Double(drow("OnhandQty"))
                dblWeight = CV.Double(drow("Weight"))
                dblVolume = CV.Double(drow("Factor4"))
                ' Reset for each row so no unit count carries over from the previous item; only
                ' what GetOnhandTotalUnit leaves here is multiplied in.
                intUnit = 0
                StkBO.GetOnhandTotalUnit(VanNo, strItemCode, intStkOnvan, intUnit)

                TotalVolume_CurrentStock += CV.Double(dblVolume * intUnit)
                TotalWeight_CurrentStock += CV.Double(dblWeight * intUnit)
            Next
            ' Four decimals are kept because per-unit volume factors can be small fractions.
            lbTotalCurrentVolume.Text = TotalVolume_CurrentStock.ToString("0.0000")
            lbTotalCurrentWeight.Text = TotalWeight_CurrentStock.ToString("0.0000")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try


    End Function
    ''' <summary>
    ''' Totals the non-free rows of DetailGrid into bill figures returned through the ByRef
    ''' parameters. Line-level discounts (item, group, free-item, free-group, combo set) are taken
    ''' off the gross amount to give TotalBeforeDisc. Bill-level allocated discounts (shop type,
    ''' customer, percent, baht, coupon) are then taken off to give TotalAfterDisc. If an exception
    ''' occurs, the parameters assigned before it keep their new values and the rest keep the
    ''' caller's values.
    ''' </summary>
    Private Sub SumAmount(ByRef ShopTypeDisc As Double, ByRef CustDisc As Double, ByRef DiscPerAmt As Double, ByRef DiscBaht As Double, _
                          ByRef TotalCoupon As Double, ByRef TotalUseDisc As Double, ByRef TotalBeforeDisc As Double, _
                          ByRef TotalAfterDisc As Double, ByRef VatTotal As Double, ByRef NetTotal As Double)
        Try
            Dim rowid As Integer
            Dim ItemVatAmt_Total As Double = 0
            Dim TotalAmount As Double = 0
            Dim TotalItemDiscBaht As Double = 0
            Dim TotalItemDiscPerAmt As Double = 0
            Dim TotalGroupDiscBaht As Double = 0
            Dim TotalGroupDiscPerAmt As Double = 0
            Dim TotalFreeItemDiscPerAmt As Double = 0
            Dim TotalFreeItemDiscBaht As Double = 0
            Dim TotalFreeGroupDiscPerAmt As Double = 0
            Dim TotalFreeGroupDiscBaht As Double = 0
            Dim TotalShopTypeDisc As Double = 0
            Dim TotalCustDisc As Double = 0
            Dim TotalDiscPer As Double = 0
            Dim TotalDiscBaht As Double = 0
            Dim TotalDiscCoupon As Double = 0
            Dim TotalDiscComboSet As Double = 0
            Dim TotalVat_Line As Double = 0
            Dim TotalNetNoVat As Double = 0
            Dim TotalVatNotZero As Double = 0

            With DetailGrid
                ' Runs from the second row to the next-to-last row, so the grid's first and last
                ' rows never enter the totals.
                For rowid = 1 To .Rows.Count - 2
                    ' Free rows are skipped entirely, so none of their amounts, discounts or VAT
                    ' count.
                    If CBool(.Item(rowid, "ColIsFree")) = False Then
                        TotalAmount += .Item(rowid, "ColAmount")
                        TotalItemDiscPerAmt += .Item(rowid, "ColItemDiscPerAmt")
                        TotalItemDiscBaht += .Item(rowid, "ColItemDiscBaht")
                        TotalGroupDiscPerAmt += .Item(rowid, "ColGroupDiscPerAmt")
                        TotalGroupDiscBaht += .Item(rowid, "ColGroupDiscBaht")

                        TotalFreeItemDiscPerAmt += .Item(rowid, "ColFreeItemDiscPerAmt")
                        TotalFreeItemDiscBaht += .Item(rowid, "ColFreeItemDiscBaht")
                        TotalFreeGroupDiscPerAmt += .Item(rowid, "ColFreeGroupDiscPerAmt")
                        TotalFreeGroupDiscBaht += .Item(rowid, "ColFreeGroupDiscBaht")

                        ' Each row's combo-set share is rounded to 2 decimals before it is added,
                        ' so the total equals the sum of the rounded line values.
                        TotalDiscComboSet += LANRERO.CRound(.Item(rowid, "ColAvgDiscComboSet"), 2)

                        TotalShopTypeDisc += .Item(rowid, "ColAvgShopTypeDisc")
                        TotalCustDisc += .Item(rowid, "ColAvgCustDisc")
                        TotalDiscPer += .Item(rowid, "ColAvgDiscPer")
                        TotalDiscBaht += .Item(rowid, "ColAvgDiscBaht")
                        TotalDiscCoupon += .Item(rowid, "ColAvgDiscCoupon")
                        ItemVatAmt_Total += CV.Double(.Item(rowid, "ColVatAmount"))

                        ' Total line VatAmount
                        TotalVat_Line += LANRERO.CRound(.Item(rowid, "ColVatAmount"), 2)

                        ' Total Net Before Total - VAT Line No VAT
                        If CV.Double(.Item(rowid, "ColVatAmount")) = 0 Then
                            TotalNetNoVat = CV.Double(.Item(rowid, "ColNetAmount"))
                            TotalNetNoVat -= (.Item(rowid, "ColAvgShopTypeDisc") + .Item(rowid, "ColAvgCustDisc") + _
                                              .Item(rowid, "ColAvgDiscPer") + .Item(rowid, "ColAvgDiscBaht") + .Item(rowid, "ColAvgDiscCoupon"))
                            TotalVatNotZero += TotalNetNoVat
                        End If

                    End If
                    ' Lets the UI process messages on every row so a long grid doesn't freeze the
                    ' form.
                    Application.DoEvents()
                Next
            End With

            ShopTypeDisc = TotalShopTypeDisc
            CustDisc = TotalCustDisc
            DiscPerAmt = TotalDiscPer
            DiscBaht = TotalDiscBaht
            TotalCoupon = TotalDiscCoupon
            ' Starts as the unrounded sum of line VAT; the branches below either round it or
            ' replace it.
            VatTotal = ItemVatAmt_Total

            TotalBeforeDisc = TotalAmount - TotalItemDiscPerAmt - TotalItemDiscBaht - TotalGroupDiscPerAmt _
                              - TotalGroupDiscBaht - TotalFreeItemDiscPerAmt - TotalFreeItemDiscBaht _
                              - TotalFreeGroupDiscPerAmt - TotalFreeGroupDiscBaht - TotalDiscComboSet
            TotalAfterDisc = TotalBeforeDisc - TotalShopTypeDisc - TotalCustDisc - _
                             TotalDiscPer - TotalDiscBaht - TotalDiscCoupon
            ' Fix round
            TotalAfterDisc = LANRERO.CRound(TotalAfterDisc, 2)

            ' With status "1", VAT is the summed line VAT. For inclusive VAT ("IV") the discounted
            ' total already contains VAT, so the net is that total and the pre-VAT figure is the
            ' net minus VAT. Otherwise VAT is added on top of the discounted total.
            If Bill_Seperate_VAT_Status = "1" Then
                VatTotal = LANRERO.CRound(VatTotal, 2)
                If SysConfObj.GetVatType.ToUpper = "IV" Then
                    NetTotal = TotalAfterDisc
                    TotalAfterDisc = NetTotal - VatTotal
                Else
                    NetTotal = TotalAfterDisc + VatTotal
                End If
            Else
                If SysConfObj.GetVatType.ToUpper = "IV" Then
                    ' Here VAT is recomputed on the whole bill rather than summed per line.
                    ' NetTotal only holds the VAT base (discounted total minus the zero-VAT part)
                    ' and is overwritten below. Example: after-discount 1000 with a 200 zero-VAT
                    ' part gives a base of 800.
                    NetTotal = TotalAfterDisc - TotalVatNotZero

                    If NetTotal > 0 Then
                        NetTotal = Math.Abs(NetTotal)
                        NetTotal = LANRERO.CRound(NetTotal, 2)
                        VatTotal = Calculate_Vat("IV", SysConfObj.GetVatRate, "1", NetTotal)
                        VatTotal = LANRERO.CRound(VatTotal, 2)
                    Else
                        NetTotal = Math.Abs(NetTotal)
                        NetTotal = LANRERO.CRound(NetTotal, 2)
                        VatTotal = 0
                    End If

                    NetTotal = TotalAfterDisc
                    TotalAfterDisc = NetTotal - VatTotal
                Else
                    ' Same base calculation as the inclusive branch, but Calculate_Vat is asked
                    ' for exclusive VAT and the result is added on top of the discounted total.
                    NetTotal = TotalAfterDisc - TotalVatNotZero

                    If NetTotal > 0 Then
                        NetTotal = Math.Abs(NetTotal)
                        NetTotal = LANRERO.CRound(NetTotal, 2)
                        VatTotal = Calculate_Vat("EV", SysConfObj.GetVatRate, "1", NetTotal)
                        VatTotal = LANRERO.CRound(VatTotal, 2)
                    Else
                        NetTotal = Math.Abs(NetTotal)
                        NetTotal = LANRERO.CRound(NetTotal, 2)
                        VatTotal = 0
                    End If

                    NetTotal = TotalAfterDisc + VatTotal
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SumAmount")
        End Try
    End Sub

    ''' <summary>
    ''' Same per-row volume and weight sums as Show_OnVan_Volume, but returned to the caller instead
    ''' of shown. Both totals are zeroed first, so on failure they hold whatever had accumulated;
    ''' the function returns True only after every row was added.
    ''' </summary>
    Private Function Get_OnVan_Volume(ByVal VanNo As String, ByRef TotalVolume As Double, ByRef TotalWeight As Double) As Boolean
        ' Calculate Total Volume On Van
        Dim strItemCode As String
        Dim intStkOnvan As Integer
        Dim dblVolume As Double
        Dim dblWeight As Double
        Dim intUnit As Integer

        Dim stkonvan As New StockOnVan
        Try
            TotalVolume = 0
            TotalWeight = 0

            Dim dsOnVan As New DataSet
            dsOnVan = stkonvan.Select_StockOnVan(dsOnVan, VanNo)
            For Each drow As DataRow In dsOnVan.Tables("StockOnVan").Rows
                strItemCode = CV.String(drow("ItemCode"))
                intStkOnvan = CV.Double(drow("OnhandQty"))
                dblWeight = CV.Double(drow("Weight"))
                dblVolume = CV.Double(drow("Factor4"))
                intUnit = 0
                StkBO.GetOnhandTotalUnit(VanNo, strItemCode, intStkOnvan, intUnit)

                TotalVolume = TotalVolume + CV.Double(dblVolume * intUnit)
                TotalWeight = TotalWeight + CV.Double(dblWeight * intUnit)
            Next
            Return True
        Catch ex As Exception
            ' Reuses the Show_OnVan_Volume title, so the message box alone can't tell the two
            ' methods apart.
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps the pay-type codes CA, CR and CQ (in any letter case) to localized labels. Any other
    ''' code returns an empty string.
    ''' </summary>
    Public Function Display_PayType(ByVal _Paytype As String) As String
        Dim ret_PayType As String = ""
        Select Case _Paytype.ToUpper
            Case "CA"
                ret_PayType = LanguageRM.Get_Language("Cash")
            Case "CR"
                ret_PayType = LanguageRM.Get_Language("Credit")
            Case "CQ"
                ret_PayType = LanguageRM.Get_Language("Cheque")
        End Select
        Return ret_PayType
    End Function

    ''' <summary>
    ''' Fills the customer labels from the one-time customer data when iCustNo is registered as
    ''' one-time, and from the regular customer data otherwise. The function doesn't set a return
    ''' value, so it returns False.
    ''' </summary>
    Private Function Show_CustomerInfo(ByVal iCustNo As String) As Boolean
        Dim ddCust As New DataSet

        Try
            If CustObj.Exist_Customer_OneTime(iCustNo) Then
                lblCustNo.Text = iCustNo
                ' The one-time name is looked up by the salesman and reference-document numbers
                ' currently in the text boxes, not by iCustNo, so those fields must be filled
                ' before this call.
                lblCustName.Text = CustObj.GetCustomerName_OneTime(txtSalesNo.Text, txtRefDocNo.Text)
                lblCustAddress.Text = CustObj.GetCustomerAddress_by_OneTime(iCustNo)
                Dim TaxID As String = CustObj.Get_TaxID_OneTime(iCustNo)
                Dim TaxBranchID As String = CustObj.Get_TaxBranchID_OneTime(iCustNo)
                ' A branch ID of "00000" is shown as a fixed Thai label instead of the code.
                If TaxBranchID.Equals("00000") Then
                    TaxBranchID = "สำนักงานใหญ่"
                End If
                lblCustTax.Text = LanguageRM.Get_Language("TaxID") & " : " & TaxID & "     " & LanguageRM.Get_Language("(Tax) Branch ID") & " : " & TaxBranchID

            Else
                lblCustNo.Text = iCustNo
                lblCustName.Text = CustObj.GetCustomerName(iCustNo)
                lblCustAddress.Text = CustObj.GetCustomerAddress_by_Customer(iCustNo)
                Dim TaxID As String = CustObj.Get_TaxID(iCustNo)
                Dim TaxBranchID As String = CustObj.Get_TaxBranchID(iCustNo)
                If TaxBranchID.Equals("00000") Then
                    TaxBranchID = "สำนักงานใหญ่"
                End If
                lblCustTax.Text = LanguageRM.Get_Language("TaxID") & " : " & TaxID & "     " & LanguageRM.Get_Language("(Tax) Branch ID") & " : " & TaxBranchID

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CustomerInfo")
        End Try
    End Function

    ''' <summary>
    ''' Loads the salesman into the form-level rSales and fills the salesman, description and
    ''' warehouse fields plus iBranchCode. If the salesman isn't found, the fields and iBranchCode
    ''' are cleared and the message appears only when iShowMSG is set; the function still returns
    ''' True. It returns False only when an exception occurs.
    ''' </summary>
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean, ByRef iBranchCode As String) As Boolean
        Try
            rSales = SalesObj.Get_Sales(iSalesNo)
            With rSales
                If .IsRecord Then
                    txtSalesNo.Text = .SalesNo
                    lblSalesDesc.Text = .SalesName
                    txtWarehouse.Text = .WhsCode
                    iBranchCode = rSales.BranchCode
                Else
                    txtSalesNo.Text = ""
                    lblSalesDesc.Text = ""
                    txtWarehouse.Text = ""
                    iBranchCode = ""
                    If iShowMSG Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman Code"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Gets the total quantity requested for the item in the warehouse and expresses it as a unit
    ''' breakdown, for example "2 Box 5 Piece ", with a trailing space. Any exception returns an
    ''' empty string.
    ''' </summary>
    Private Function Request_All(ByVal iWHCode As String, ByVal iItemCode As String) As String
        Dim RequestObj As New Request
        Dim unit As New UnitOfItem
        Dim RequestQty As Integer
        Dim dtUnit As DataTable = New DataTable
        Try
            RequestQty = RequestObj.Get_OB_Request_All_Item(iWHCode, iItemCode)

            Dim strOnHand As String
            Dim Item_unit As Single
            Dim resultUnit As Integer
            Item_unit = unit.GetBiggestUnitFactor(iItemCode)
            dtUnit = StkBO.GetOnhandByUnit(iItemCode, RequestQty)
            For Each drowUnit As DataRow In dtUnit.Rows
                If resultUnit = 0 And drowUnit("UnitFactor") = Item_unit Then
                    resultUnit = CV.Integer(drowUnit("UnitQty"))
                End If
                ' Each unit row returned by GetOnhandByUnit is appended in the order it arrives.
                ' If there are no rows, the string is never assigned.
                strOnHand = strOnHand & CV.Integer(drowUnit("UnitQty")) & " " & CV.String(drowUnit("UnitName")) & " "
            Next
            Return strOnHand
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Estimates how many days stock lasts. Average daily sales come from the last iMonth full
    ''' months before the current one, at 24 working days a month. Stock is the van's on-hand base
    ''' units plus iQtyCS of iUnitCode converted to base units. Example: 1440 sold over 3 months
    ''' gives 1440 / 72 = 20 a day; 300 on hand plus 5 × 12 gives 360; 360 \ 20 = 18, returned as
    ''' "18 Day".
    ''' </summary>
    Private Function Coverage_Day(ByVal iMonth As Int16, ByVal iVanNo As String, ByVal iItemCode As String, ByVal iUnitCode As String, ByVal iQtyCS As Integer) As String

#Region "Variable"
        Dim _TotalBasedUnit As Int64
        Dim WorkingDays As Int32 = 24
        Dim _TotalSales As Int64
        Dim DailySales As Integer
        Dim result As Integer
        Dim _FromDate As String, _ToDate As String
#End Region

        Try
            Dim strDate As Date = Today
            strDate = Today
            ' The period is given as year/month strings: from iMonth months back up to last month,
            ' so the current, partial month is left out.
            _FromDate = strDate.AddMonths(-iMonth).Year.ToString("0000") & "/" & strDate.AddMonths(-iMonth).Month.ToString("00")
            strDate = Today
            _ToDate = strDate.AddMonths(-1).Year.ToString("0000") & "/" & strDate.AddMonths(-1).Month.ToString("00")

            _TotalSales = TransacObj.Get_Coverage(iVanNo, iItemCode, _FromDate, _ToDate)

            Dim StkOnvan As New StockOnVan
            _TotalBasedUnit = StkOnvan.GetOnhandQty(iVanNo, iItemCode)

            Dim unit As New UnitOfItem
            Dim one_to_base As Double = 0

            one_to_base = unit.GetUnitFactor(iItemCode, iUnitCode)      ' base unit
            _TotalBasedUnit += iQtyCS * one_to_base

            ' Floating-point division assigned to an Integer, so the daily rate is rounded. A rate
            ' below 0.5 becomes 0 and yields "N/A". With iMonth 0 the conversion of the non-finite
            ' quotient throws, so the catch path returns "N/A".
            DailySales = _TotalSales / (WorkingDays * iMonth)

            If DailySales > 0 Then
                result = _TotalBasedUnit \ DailySales
            Else
                result = 0
            End If

            ' A coverage of zero or less, for example with no stock, is reported as "N/A" rather
            ' than "0 Day".
            If result > 0 Then
                Return result.ToString("##0") & " Day"
            Else
                Return "N/A"
            End If

        Catch ex As Exception
            Coverage_Day = "N/A"
            MessageBox.Show(ex.Message, "Coverage_Day", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the van's on-hand quantity of the item is below the total requested for
    ''' that van. Any exception returns False, the same as "not over".
    ''' </summary>
    Private Function Request_Over_WH(ByVal iVanNo As String, ByVal iItemCode As String) As Boolean
        Dim result As Boolean = False

        ' Alert if requestQty > onhandQty
        Dim stk As New StockOnVan
        Dim RequestObj As New Request
        Try
            Dim onhand, RequestQty As Integer
            onhand = stk.GetOnhandQty(iVanNo, iItemCode)
            RequestQty = RequestObj.Get_Request_All_Item(iVanNo, iItemCode)
            If onhand < RequestQty Then
                result = True
            Else
                result = False
            End If
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

#End Region

End Class
