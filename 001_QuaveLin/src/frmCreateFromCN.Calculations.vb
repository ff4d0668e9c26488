' Partial form class that gathers figures for the form. It totals the volume and weight of stock
' on a van, fills salesman and customer details into form controls, turns pay-type codes into
' display text, and summarises requested quantities by unit. It also estimates how many days stock
' will last and checks whether requests exceed what a van holds. The form-level objects CustObj,
' SalesObj, StkBO and TransacObj are shared, and Show_SalesInfo stores its lookup in the form
' field rSales. The one-time customer lookup reads txtSalesNo and txtRefDocNo, so those boxes need
' their values before it runs.
Partial Public Class frmCreateFromCN
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sums volume and weight over every StockOnVan row of the van and writes both totals to the
    ''' labels with four decimals. Volume per unit comes from the Factor4 column. For example, a row
    ''' with Factor4 0.02, Weight 1.5 and a unit count of 10 adds 0.2 volume and 15 weight, shown as
    ''' "0.2000" and "15.0000" if it is the only row.
    ''' </summary>
    Private Function Show_OnVan_Volume(ByVal VanNo As String) As Boolean
        Try
            Dim TempDS As New DataSet
            Dim StockOnVanObj As New StockOnVan

            TempDS = StockOnVanObj.Select_StockOnVan(TempDS, VanNo)

            Dim _ItemCode As String
            Dim _OnhandQty, _CYCnt As Integer
            Dim _Weight, _Volume As Double
            Dim TotalVolume As Double = 0
            Dim TotalWeight As Double = 0

            For Each _Row As DataRow In TempDS.Tables("StockOnVan").Rows
                _ItemCode = CV.String(_Row.Item("ItemCode"))
                _OnhandQty = CV.Double(_Row.Item("OnhandQty"))
                _Weight = CV.Double(_Row.Item("Weight"))
                _Volume = CV.Double(_Row.Item("Factor4"))

                ' The count is reset to 0 before each call so that a row adds nothing unless
                ' GetOnhandTotalUnit supplies a count for it.
                _CYCnt = 0
                StkBO.GetOnhandTotalUnit(VanNo, _ItemCode, _OnhandQty, _CYCnt)
                TotalVolume = TotalVolume + CV.Double(_Volume * _CYCnt)
                TotalWeight = TotalWeight + CV.Double(_Weight * _CYCnt)
            Next

            lbTotalCurrentVolume.Text = TotalVolume.ToString("0.0000")
            lbTotalCurrentWeight.Text = TotalWeight.ToString("0.0000")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
        End Try
    End Function
    ''' <summary>
    ''' Does the same summing as Show_OnVan_Volume but hands the totals back through ByRef instead
    ''' of writing to labels. The totals are zeroed first. If an exception occurs partway through,
    ''' they keep whatever was summed so far, and the function returns False.
    ''' </summary>
    Private Function Get_OnVan_Volume(ByVal VanNo As String, ByRef TotalVolume As Double, ByRef TotalWeight As Double) As Boolean
        Try
            TotalVolume = 0
            TotalWeight = 0
            Dim TempDS As New DataSet
            Dim StockOnVanObj As New StockOnVan

            TempDS = StockOnVanObj.Select_StockOnVan(TempDS, VanNo)

            Dim _ItemCode As String
            Dim _OnhandQty, _CYCnt As Integer
            Dim _Weight, _Volume As Double

            For Each _Row As DataRow In TempDS.Tables("StockOnVan").Rows
                _ItemCode = CV.String(_Row.Item("ItemCode"))
                _OnhandQty = CV.Double(_Row.Item("OnhandQty"))
                _Weight = CV.Double(_Row.Item("Weight"))
                _Volume = CV.Double(_Row.Item("Factor4"))

                _CYCnt = 0
                StkBO.GetOnhandTotalUnit(VanNo, _ItemCode, _OnhandQty, _CYCnt)

                TotalVolume = TotalVolume + CV.Double(_Volume * _CYCnt)
                TotalWeight = TotalWeight + CV.Double(_Weight * _CYCnt)
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_OnVan_Volume")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Matches the code case-insensitively through ToUpper, so "ca" gives the Cash text. Any other
    ''' code gives an empty string. Because there is no Try, a Nothing argument throws here.
    ''' </summary>
    Public Function Display_PayType(ByVal _Paytype As String) As String

        Display_PayType = ""
        Select Case _Paytype.ToUpper
            Case "CA"
                Display_PayType = LanguageRM.Get_Language("Cash")
            Case "CR"
                Display_PayType = LanguageRM.Get_Language("Credit")
            Case "CQ"
                Display_PayType = LanguageRM.Get_Language("Cheque")
        End Select
    End Function
    Private Function Show_CustomerInfo(ByVal iCustNo As String) As Boolean
        Dim ds As New DataSet
        Try
            ' A one-time customer's name is looked up by the salesman and reference document text
            ' boxes, not by the customer number. Both boxes must already be filled.
            If CustObj.Exist_Customer_OneTime(iCustNo) Then
                Me.txtCustNo.Text = iCustNo
                Me.lblCustName.Text = CustObj.GetCustomerName_OneTime(txtSalesNo.Text, txtRefDocNo.Text)
            Else
                Me.txtCustNo.Text = iCustNo
                Me.lblCustName.Text = CustObj.GetCustomerName(iCustNo)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_CustomerInfo")
        End Try
    End Function
    Private Function Show_SalesInfo(ByVal iSalesNo As String, ByVal iShowMSG As Boolean, ByRef iBranchCode As String) As Boolean

        Try
            ' rSales is a form-level field, so it holds this lookup's result after the call,
            ' including a not-found result.
            rSales = SalesObj.Get_Sales(iSalesNo)

            With rSales
                If .IsRecord = True Then
                    Me.txtSalesNo.Text = .SalesNo
                    Me.lblSalesDesc.Text = .SalesName
                    Me.txtWarehouse.Text = .WhsCode
                    iBranchCode = rSales.BranchCode
                Else
                    Me.txtSalesNo.Text = ""
                    Me.lblSalesDesc.Text = ""
                    Me.txtWarehouse.Text = ""
                    iBranchCode = ""
                    If (iShowMSG) Then
                        MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid data."), LanguageRM.Get_Language("Salesman Code"), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_SalesInfo", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds text listing the requested quantity split by unit, each entry followed by a space.
    ''' For example, rows (2, Box) and (3, Piece) give "2 Box 3 Piece ". Any exception yields an
    ''' empty string.
    ''' </summary>
    Private Function Request_All(ByVal iWHCode As String, ByVal iItemCode As String) As String
        Dim rRequest As New Request
        Dim UOfItem As New UnitOfItem

        Dim RequestQty As Integer
        Dim ResultStr As String
        Dim dt As New DataTable

        Dim Result_Ctn As Integer
        Dim _BiggestUnitFactor As Single
        Try

            RequestQty = rRequest.Get_OB_Request_All_Item(iWHCode, iItemCode)

            _BiggestUnitFactor = UOfItem.GetBiggestUnitFactor(iItemCode)

            dt = StkBO.GetOnhandByUnit(iItemCode, RequestQty)

            For Each dtr As DataRow In dt.Rows
                If Result_Ctn = 0 And (dtr("UnitFactor") = _BiggestUnitFactor) Then
                    Result_Ctn = CV.Integer(dtr("UnitQty"))
                End If
                ResultStr = ResultStr & CV.Integer(dtr("UnitQty")) & " " & CV.String(dtr("UnitName")) & " "
            Next

        Catch ex As Exception
            ResultStr = ""
        End Try

        Return ResultStr
    End Function
    ''' <summary>
    ''' Estimates days of cover as total stock divided by average daily sales over the iMonth full
    ''' months before the current one, using 24 working days per month. Example with iMonth 3: sales
    ''' of 7200 divided by 72 days gives 100 per day. Stock of 500 plus 10 cases at factor 12 gives
    ''' 620, and 620 \ 100 gives "6 Day".
    ''' </summary>
    Private Function Coverage_Day(ByVal iMonth As Int16, ByVal iVanNo As String, ByVal iItemCode As String, ByVal iUnitCode As String, ByVal iQtyCS As Integer) As String
        Dim _StockValue As StockOnVan

        Dim _UnitFactor As UnitOfItem

        Dim _WorkingDayInOneMonth As Integer = 24 'working day for one month, (standard workload)
        Dim _TotalStock As Long, _TotalSales As Long
        Dim _DailySales As Integer
        Dim _CoverageDays As Integer
        Dim _FromDate, _ToDate As String
        Try
            _FromDate = Today.AddMonths(-iMonth).Year.ToString("0000") & "/" & Today.AddMonths(-iMonth).Month.ToString("00")
            _ToDate = Today.AddMonths(-1).Year.ToString("0000") & "/" & Today.AddMonths(-1).Month.ToString("00")
            _TotalSales = TransacObj.Get_Coverage(iVanNo, iItemCode, _FromDate, _ToDate)

            _StockValue = New StockOnVan
            _TotalStock = _StockValue.GetOnhandQty(iVanNo, iItemCode)

            _UnitFactor = New UnitOfItem
            'stock in pcs
            Dim _UnitFactValue As Double = _UnitFactor.GetUnitFactor(iItemCode, iUnitCode)
            _TotalStock = _TotalStock + (iQtyCS * _UnitFactValue)


            ' Assigning to an Integer rounds, so a daily average below 0.5 becomes 0 and the
            ' result is "N/A". An iMonth of 0 makes the quotient non-finite, so this conversion
            ' throws and the Catch returns "N/A".
            _DailySales = _TotalSales / (_WorkingDayInOneMonth * iMonth)

            If _DailySales > 0 Then
                _CoverageDays = _TotalStock \ _DailySales
            Else
                _CoverageDays = 0
            End If

            If _CoverageDays > 0 Then
                Coverage_Day = _CoverageDays.ToString("##0") & " " & "Day"
            Else
                Coverage_Day = "N/A"
            End If

        Catch ex As Exception
            Coverage_Day = "N/A"
            MessageBox.Show(ex.Message, "Coverage_Day", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Returns True only when the van's outstanding requests for the item exceed its on-hand
    ''' quantity. Equal amounts, or any exception, give False.
    ''' </summary>
    Private Function Request_Over_WH(ByVal iVanNo As String, ByVal iItemCode As String) As Boolean
        Dim rOnhand, rRequest As Integer
        Dim _StockOnVan As New StockOnVan
        Dim _Request As New Request

        Try
            rOnhand = _StockOnVan.GetOnhandQty(iVanNo, iItemCode)

            rRequest = _Request.Get_Request_All_Item(iVanNo, iItemCode)

            If rOnhand < rRequest Then
                Request_Over_WH = True
            Else
                Request_Over_WH = False
            End If

        Catch ex As Exception
            Request_Over_WH = False
        End Try

    End Function

End Class
