' Loads transaction documents into the form's grids for the chosen date range: sales, orders, case
' insurance, case refunds, bottles, money transfers, exchanges, rewards, GPS, must-sell, transfers
' and payments. Most kinds have a header loader and a detail loader. Each header loader first
' calls its detail loader with an empty number, then uses its AllSales flag to pick an
' all-salespeople query or a single-salesperson query, and binds the result to its header grid.
' The shared inputs are the dtpDateFrom and dtpDateTo pickers and rdoDocument.Checked, all read at
' call time, plus the query objects held in form fields. Failures are shown in a message box and
' swallowed, so the loaders that return a row count return 0 when their query throws.
Imports System.Data.SqlClient

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine



Partial Public Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values handed in by the caller through the write-only GroupID and TaskID properties; nothing
    ''' in this part of the class reads them back.
    ''' </summary>
    Private _GroupID, _TaskID As String

    Friend WriteOnly Property GroupID() As String
        Set(ByVal Value As String)
            _GroupID = Value
        End Set
    End Property

    Friend WriteOnly Property TaskID() As String
        Set(ByVal Value As String)
            _TaskID = Value
        End Set
    End Property

    ''' <summary>
    ''' True when the first table returned by GetPaymentByCustByInv for this customer and invoice
    ''' has at least one row. There is no Try here, so a query error, or a result with no tables,
    ''' reaches the caller instead of a message box.
    ''' </summary>
    Private Function GetPaymentStatus(ByVal iCustNo As String, ByVal iInvNumber As String) As Boolean

        Dim aPaymentHeader As New Payment
        Dim ds As New DataSet

        ds = aPaymentHeader.GetPaymentByCustByInv(iCustNo, iInvNumber)
        If ds.Tables(0).Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Fills OrderHeaderGrid with sales headers for the range and sets the summary text boxes. The
    ''' value returned is not the grid's row count but the number of documents whose Docstatus is
    ''' neither 'C' nor 'N', the same figure shown in txtTotalInvNo. It is 0 when the header query
    ''' fails.
    ''' </summary>
    Private Function ShowSalesHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short

        Dim ds As New DataSet
        Dim ds2 As New DataSet
        Dim RowCount As Integer = 0

        ' With column generation off, only the grid's predefined columns appear once the table is
        ' bound below, and extra result columns stay hidden.
        OrderHeaderGrid.AutoGenerateColumns = False

        ' An empty number makes ShowSalesDetail return before querying, so OrderDetailGrid keeps
        ' its current binding.
        ShowSalesDetail("")

        Dim aOrderTrans As New SalesTransac
        Dim aNewCustomerOneTime As New CustOneTime

        Try

            If AllSales = True Then
                ds = aOrderTrans.GetSalesHeaderByTime(rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))


                ' ds2 starts empty and is passed into the quantity query. The free-quantity call
                ' then receives the DataSet returned here, and the totals below read both the
                ' TotalSalesQty and TotalFreeQty tables from the final ds2.
                ds2 = aOrderTrans.GetSaelsHeaderByTime_TotalSalesQty(ds2, rdoDocument.Checked, _
                                                              CV.StringDateEN(dtpDateFrom.Value), _
                                                              CV.StringDateEN(dtpDateTo.Value))
                ds2 = aOrderTrans.GetSaelsHeaderByTime_TotalFreeQty(ds2, rdoDocument.Checked, _
                                                              CV.StringDateEN(dtpDateFrom.Value), _
                                                              CV.StringDateEN(dtpDateTo.Value))


            Else
                ' Same three queries as the branch above, narrowed to the salesperson in
                ' bySalesNo.
                ds = aOrderTrans.GetSalesHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))

                ds2 = aOrderTrans.GetSalesHeaderBySalesByTime_TotalSalesQty(ds2, rdoDocument.Checked, bySalesNo, _
                                                                          CV.StringDateEN(dtpDateFrom.Value), _
                                                                          CV.StringDateEN(dtpDateTo.Value))
                ds2 = aOrderTrans.GetSalesHeaderBySalesByTime_TotalFreeQty(ds2, rdoDocument.Checked, bySalesNo, _
                                                              CV.StringDateEN(dtpDateFrom.Value), _
                                                              CV.StringDateEN(dtpDateTo.Value))
            End If

            ' The grid shows every returned header, including rows whose Docstatus is 'C' or 'N',
            ' while the count and net total below leave those rows out.
            OrderHeaderGrid.DataSource = ds.Tables(0)

            ' Compute counts DocNo only over rows that pass the filter. For example, 10 headers of
            ' which 2 have Docstatus 'C' and 1 has 'N' give RowCount 7, shown as "7"; 1234
            ' matching rows would show as "1,234".
            RowCount = ds.Tables(0).Compute("COUNT(DocNo)", "Docstatus <> 'C' AND Docstatus <> 'N'")
            txtTotalInvNo.Text = RowCount.ToString("#,##0")
            ' No row filter is applied to the quantity sums, unlike the count and amount. Each sum
            ' goes through CV.Double and is shown with two decimals, so 1234.5 appears as
            ' 1,234.50.
            txtTotalSalesQty.Text = Format(CV.Double(ds2.Tables("TotalSalesQty").Compute("SUM(TotalSalesQty)", String.Empty)), "#,##0.00")
            txtTotalFreeQty.Text = Format(CV.Double(ds2.Tables("TotalFreeQty").Compute("SUM(TotalFreeQty)", String.Empty)), "#,##0.00")
            ' The net total is read from the table named SalesHeader rather than by index like the
            ' grid's source. Tables returns Nothing for a missing name, so ds must hold a table
            ' under that name or the resulting exception lands in the Catch.
            txtTotalSalesAmount.Text = Format(CV.Double(ds.Tables("SalesHeader").Compute("SUM(NetTotal)", "Docstatus <> 'C' AND Docstatus <> 'N'")), "#,##0.00")

        Catch ex As Exception
            ' Failures in the totals also end here, after the grid is already bound; text boxes
            ' set before the failing line keep their new values.
            MessageBox.Show(ex.Message, "ShowSalesHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount

    End Function


    ''' <summary>
    ''' Binds the lines of one sales document to OrderDetailGrid; an empty DocNo returns at once
    ''' without touching the grid. Inside a Catch, Visual Basic sets Err from the caught exception,
    ''' so Err.Description carries its message.
    ''' </summary>
    Private Sub ShowSalesDetail(ByVal DocNo As String)

        Dim ds As New DataSet

        Try
            If DocNo = "" Then Exit Sub

            Dim aTransac As New SalesTransac

            ds = aTransac.GetSalesDetailByDocNo(DocNo)
            OrderDetailGrid.AutoGenerateColumns = False
            OrderDetailGrid.DataSource = ds.Tables(0)

        Catch ex As Exception
            MessageBox.Show("Could not show count sales detail!" & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as ShowSalesDetail for the coupon lines, except that AutoGenerateColumns is not
    ''' changed here.
    ''' </summary>
    Private Sub ShowSalesDetailCoupon(ByVal DocNo As String)

        Dim ds As New DataSet

        Try
            If DocNo = "" Then Exit Sub

            Dim aTransac As New SalesTransac

            ds = aTransac.GetSalesDetailCouponByDocNo(DocNo)
            OrderDetailCouponGrid.DataSource = ds.Tables(0)

        Catch ex As Exception
            MessageBox.Show("Could not show sales detail coupon!" & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' The result starts at False and becomes True once the Try body completes. On an exception the
    ''' message is shown and the False result stands.
    ''' </summary>
    Private Function Show_Order_Signature(ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean

        Show_Order_Signature = False

        Try


            Return True

        Catch ex As Exception
            Show_Order_Signature = False
            MessageBox.Show(ex.Message, "Show_Order_Signature", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Function

    ''' <summary>
    ''' Binds order headers for the range to OBHeaderGrid and returns the number of rows bound, with
    ''' no status filter; the result is 0 if the query throws.
    ''' </summary>
    Private Function ShowOBHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short

        Dim dt As New DataTable
        Dim RowCount As Integer = 0

        ' Returns early on the empty number, leaving OBDetailGrid as it was.
        ShowOBDetail("")

        Dim aSalesOrder As New SalesOrder

        Try
            If AllSales = True Then
                dt = aSalesOrder.GetOrderHeaderByTime(rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = aSalesOrder.GetOrderHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))
            End If

            OBHeaderGrid.DataSource = dt
            RowCount = dt.Rows.Count

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowOBHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount

    End Function

    ''' <summary>
    ''' Binds one order's lines to OBDetailGrid; an empty order number returns without querying.
    ''' </summary>
    Private Sub ShowOBDetail(ByVal iOrderNo As String)

        Dim dt As New DataTable
        Try
            If iOrderNo = "" Then Exit Sub


            Dim aOB As New SalesOrder

            dt = aOB.GetOrderDetailByOrderNo(iOrderNo)
            OBDetailGrid.DataSource = dt


        Catch ex As Exception
            MessageBox.Show("Could not show count OB detail!" & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Coupon lines for one order go to OBDetailCouponGrid under the same empty-number rule as
    ''' ShowOBDetail.
    ''' </summary>
    Private Sub ShowOBDetailCoupon(ByVal iOrderNo As String)

        Dim dt As New DataTable

        Try
            If iOrderNo = "" Then Exit Sub

            Dim aOB As New SalesOrder

            dt = aOB.GetOrderDetailCouponByOrderNo(iOrderNo)
            OBDetailCouponGrid.DataSource = dt

        Catch ex As Exception
            MessageBox.Show("Could not show OB detail coupon!" & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same header pattern as ShowOBHeader, using the CaseInsuranceObj field; the count returned is
    ''' the number of rows bound to CaseInsuranceHeaderGrid.
    ''' </summary>
    Private Function ShowCaseInsuranceHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short

        Dim dt As New DataTable
        Dim RowCount As Integer = 0

        ' ShowCaseInsuranceDetail has no empty-number check, so this runs the detail query with an
        ' empty document number and binds whatever it returns.
        ShowCaseInsuranceDetail("")

        Try
            If AllSales = True Then
                dt = CaseInsuranceObj.GetCaseInsuranceHeaderByTime(rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = CaseInsuranceObj.GetCaseInsuranceHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))
            End If

            CaseInsuranceHeaderGrid.DataSource = dt
            RowCount = dt.Rows.Count

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount

    End Function

    ''' <summary>
    ''' Binds the detail rows for iDocNo and returns how many there are, or 0 on failure. It uses
    ''' the same CaseInsuranceObj field as the header loader.
    ''' </summary>
    Private Function ShowCaseInsuranceDetail(ByVal iDocNo As String) As Short

        Dim dt As New DataTable

        Dim RowCount As Integer = 0

        Try

            dt = CaseInsuranceObj.GetCaseInsuranceDetail(iDocNo)

            CaseInsuranceDetailGrid.DataSource = dt

            RowCount = dt.Rows.Count

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount

    End Function

    ''' <summary>
    ''' Mirrors ShowCaseInsuranceHeader with CaseRefundObj and the refund grids.
    ''' </summary>
    Private Function ShowCaseRefundHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short

        Dim dt As New DataTable
        Dim RowCount As Integer = 0

        ' Runs the refund detail query with an empty number, since ShowCaseRefundDetail does not
        ' check for one.
        ShowCaseRefundDetail("")

        Try
            If AllSales = True Then
                dt = CaseRefundObj.GetCaseRefundHeaderByTime(rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = CaseRefundObj.GetCaseRefundHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))
            End If

            CaseRefundHeaderGrid.DataSource = dt
            RowCount = dt.Rows.Count

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount

    End Function

    ''' <summary>
    ''' Returns the count of detail rows bound for iDocNo, or 0 when the query fails.
    ''' </summary>
    Private Function ShowCaseRefundDetail(ByVal iDocNo As String) As Short

        Dim dt As New DataTable

        Dim RowCount As Integer = 0

        Try

            dt = CaseRefundObj.GetCaseRefundDetail(iDocNo)

            CaseRefundDetailGrid.DataSource = dt

            RowCount = dt.Rows.Count

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount

    End Function

    ''' <summary>
    ''' Bottle headers follow the same header pattern through the BottleObj field.
    ''' </summary>
    Private Function ShowBottleHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short

        Dim dt As New DataTable
        Dim RowCount As Integer = 0

        ' As with the other unchecked detail loaders, this queries and binds bottle details for an
        ' empty number.
        ShowBottleDetail("")


        Try
            If AllSales = True Then
                dt = BottleObj.GetBottleHeaderByTime(rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = BottleObj.GetBottleHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))
            End If

            BottleHeaderGrid.DataSource = dt
            RowCount = dt.Rows.Count

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount


    End Function

    ''' <summary>
    ''' Binds bottle lines for iDocNo to BottleDetailGrid with no empty-number check, and returns
    ''' their count.
    ''' </summary>
    Private Function ShowBottleDetail(ByVal iDocNo As String) As Short

        Dim dt As New DataTable

        Dim RowCount As Integer = 0

        Try

            dt = BottleObj.GetBottleDetail(iDocNo)

            BottleDetailGrid.DataSource = dt

            RowCount = dt.Rows.Count

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount

    End Function

    ''' <summary>
    ''' Both branches call SelectHeader on TransMoneyObj. The overload is picked by argument count,
    ''' with bySalesNo inserted second for the single-salesperson query. The grid binds the table's
    ''' DefaultView, while the count comes from dt.Rows.
    ''' </summary>
    Private Function ShowTransferMoneyHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short

        Dim dt As New DataTable
        Dim RowCount As Integer = 0

        ShowTransferMoneyDetail("")

        Try
            If AllSales = True Then
                dt = TransMoneyObj.SelectHeader(rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = TransMoneyObj.SelectHeader(rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))
            End If

            dgTransMoneyH.DataSource = dt.DefaultView
            RowCount = dt.Rows.Count

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount


    End Function

    ''' <summary>
    ''' Binds transfer-money lines for iDocNo through their DefaultView and returns the row count, 0
    ''' on failure.
    ''' </summary>
    Private Function ShowTransferMoneyDetail(ByVal iDocNo As String) As Short

        Dim dt As New DataTable

        Dim RowCount As Integer = 0

        Try

            dt = TransMoneyObj.SelectDetail(iDocNo)

            dgTransMoneyD.DataSource = dt.DefaultView

            RowCount = dt.Rows.Count

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount

    End Function

    ''' <summary>
    ''' Select_Header fills the DataSet passed in instead of returning a table, and the grid binds
    ''' the table named ExchangeHeader from it. Returns True after binding, or False after showing
    ''' an error.
    ''' </summary>
    Private Function Show_ExchangeHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Boolean

        ' The detail load's Boolean result is not checked; a failure there shows its own message
        ' and the header load still goes on.
        Show_ExchangeDetail("")

        Try

            Dim ds As New DataSet

            If AllSales = True Then
                Call ExchangeObj.Select_Header(ds, rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))
            Else
                Call ExchangeObj.Select_Header(ds, rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))
            End If

            ' Tables returns Nothing when no ExchangeHeader table was filled, so reading
            ' DefaultView then throws and the Catch reports it.
            ExchangeHeaderGrid.DataSource = ds.Tables("ExchangeHeader").DefaultView

            Return True

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Show_ExchangeHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Show_ExchangeHeader = False

        End Try


    End Function

    ''' <summary>
    ''' Fills a fresh DataSet for xDocNo, including the empty number from the header loader, and
    ''' binds its ExchangeDetail table.
    ''' </summary>
    Private Function Show_ExchangeDetail(ByVal xDocNo As String) As Boolean

        Try
            Dim ds As New DataSet

            Call ExchangeObj.Select_Detail(ds, xDocNo)

            ExchangeDetailGrid.DataSource = ds.Tables("ExchangeDetail").DefaultView

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_ExchangeDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Show_ExchangeDetail = False
        End Try


    End Function

    ''' <summary>
    ''' Reward headers pass dates through ConvertDateToASAFormat and send no rdoDocument flag,
    ''' unlike the other loaders. A failure returns False without any message box, so the grid keeps
    ''' its previous contents.
    ''' </summary>
    Private Function Show_RewardTransHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Boolean

        ' Both the salesperson and the document number are empty here.
        Show_RewardTransDetail("", "")

        Try

            Dim ds As New DataSet

            If AllSales = True Then
                Call RewardObj.Select_TransHeader(ds, ConvertDateToASAFormat(dtpDateFrom.Value), _
                                                      ConvertDateToASAFormat(dtpDateTo.Value))
            Else
                Call RewardObj.Select_TransHeader(ds, bySalesNo, _
                                                             ConvertDateToASAFormat(dtpDateFrom.Value), _
                                                             ConvertDateToASAFormat(dtpDateTo.Value))
            End If

            RewardTransHeaderGrid.DataSource = ds.Tables("RewardTransHeader").DefaultView

            Return True

        Catch ex As Exception
            Show_RewardTransHeader = False
        End Try

    End Function

    ''' <summary>
    ''' Fills the RewardTransDetail table for one salesperson's document and binds it. Errors give a
    ''' False result with no message.
    ''' </summary>
    Private Function Show_RewardTransDetail(ByVal xSalesNo As String, ByVal xDocNo As String) As Boolean

        Try
            Dim ds As New DataSet

            Call RewardObj.Select_TransDetail(ds, xSalesNo, xDocNo)

            RewardTransDetailGrid.DataSource = ds.Tables("RewardTransDetail").DefaultView

            Return True

        Catch ex As Exception
            Show_RewardTransDetail = False
        End Try

    End Function

    ''' <summary>
    ''' GPS tracking rows for the range go straight to GPSTrackingGrid, since there is no detail
    ''' grid to reset first. Returns the number of rows bound, or 0 on failure.
    ''' </summary>
    Private Function ShowSalesGPS_Tracking(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short
        Dim dt As New DataTable
        Dim RowCount As Integer = 0
        Dim aGPS As New GPS_Tracking

        Try
            If AllSales = True Then
                dt = aGPS.GetTransaction(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = aGPS.GetTransaction(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If
            GPSTrackingGrid.DataSource = dt
            RowCount = dt.Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowSalesGPS_Tracking", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return RowCount
    End Function

    ''' <summary>
    ''' Same as ShowSalesGPS_Tracking, but queries through GPS_Customer and binds GPSCustomerGrid.
    ''' </summary>
    Private Function ShowSalesGPS_Customer(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short
        Dim dt As New DataTable
        Dim RowCount As Integer = 0
        Dim aGPS As New GPS_Customer

        Try
            If AllSales = True Then
                dt = aGPS.GetTransaction(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = aGPS.GetTransaction(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If

            GPSCustomerGrid.DataSource = dt
            RowCount = dt.Rows.Count

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowSalesGPS_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return RowCount

    End Function

    ''' <summary>
    ''' Loads must-sell headers with the same AllSales branch but returns nothing, so callers get no
    ''' row count or success flag.
    ''' </summary>
    Private Sub Show_MustSell_Header(ByVal AllSales As Boolean, ByVal bySalesNo As String)

        Dim dt As New DataTable

        ' Show_MustSell_Detail has no empty-number check, so this queries and binds details for an
        ' empty order number.
        Show_MustSell_Detail("")

        Dim aOB As New SalesOrder

        Try
            If AllSales = True Then
                dt = aOB.Select_MustSell_Header(rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = aOB.Select_MustSell_Header(rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))
            End If

            MustSellHeaderGrid.DataSource = dt

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_MustSell_Header", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Creates its own SalesOrder on each call and binds the must-sell lines of xOrderNo to
    ''' MustSellDetailGrid.
    ''' </summary>
    Private Sub Show_MustSell_Detail(ByVal xOrderNo As String)

        Dim dt As New DataTable
        Try

            Dim aOB As New SalesOrder

            dt = aOB.Select_MustSell_Detail(xOrderNo)
            MustSellDetailGrid.DataSource = dt


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_MustSell_Detail", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Calls Reset, which drops every table in TransferDetailData, only when a table named
    ''' dtTransferDetail is present; otherwise the DataSet is left alone.
    ''' </summary>
    Private Sub ClearTransfer_Detail()
        If Not IsNothing(TransferDetailData.Tables("dtTransferDetail")) Then
            TransferDetailData.Reset()
        End If
    End Sub

    ''' <summary>
    ''' Binds the first table returned for DocNo to TransferDetailGrid. There is no empty-number
    ''' check, so the empty-number call from ShowTransfer_Header still runs the query.
    ''' </summary>
    Private Sub ShowTransfer_Detail(ByVal DocNo As String)

        Dim ds As New DataSet

        Try
            Dim aTransac As New Transac

            ds = aTransac.GetTransferDetailByDocNo(DocNo)
            TransferDetailGrid.DataSource = ds.Tables(0)

        Catch ex As Exception
            MessageBox.Show("Could not show count transfer detail!" & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Transfer headers for the range; the count comes from the same first table that is bound to
    ''' TransferHeaderGrid.
    ''' </summary>
    Private Function ShowTransfer_Header(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short

        Dim ds As New DataSet
        Dim RowCount As Integer = 0

        ShowTransfer_Detail("")

        Dim aTransfer_Header As New Transac
        Try

            If AllSales = True Then
                ds = aTransfer_Header.GetTransferHeaderByTime(rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))
            Else
                ds = aTransfer_Header.GetTransferHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))
            End If

            TransferHeaderGrid.DataSource = ds.Tables(0)
            RowCount = ds.Tables(0).Rows.Count

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return RowCount

    End Function


    ''' <summary>
    ''' Payment headers follow the header pattern with a fresh PaymentHeader, returning the bound
    ''' row count or 0 on failure.
    ''' </summary>
    Private Function ShowPayment_Header(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short

        Dim aPaymentHeader As New PaymentHeader
        Dim dt As New DataTable
        Dim RowCount As Integer = 0


        ' ShowPayment_Detail queries even for an empty number, so this rebinds PaymentDetailGrid
        ' with whatever an empty payment number returns.
        ShowPayment_Detail("")

        Try

            If AllSales = True Then
                dt = aPaymentHeader.GetPaymentByTime(rdoDocument.Checked, _
                                                      CV.StringDateEN(dtpDateFrom.Value), _
                                                      CV.StringDateEN(dtpDateTo.Value))
            Else
                dt = aPaymentHeader.GetPaymentBySalesByTime(rdoDocument.Checked, bySalesNo, _
                                                             CV.StringDateEN(dtpDateFrom.Value), _
                                                             CV.StringDateEN(dtpDateTo.Value))
            End If

            PaymentHeaderGrid.DataSource = dt
            RowCount = dt.Rows.Count

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return RowCount

    End Function

    ''' <summary>
    ''' Binds the lines of one payment and adds a computed display column built from CheqDate.
    ''' </summary>
    Private Sub ShowPayment_Detail(ByVal iPaymentNo As String)

        Dim dt As New DataTable
        Try
            Dim aPaymentDetail As New PaymentDetail

            dt = aPaymentDetail.GetPaymentDetail(iPaymentNo)

            Dim CheqDate As New DataColumn

            CheqDate.Caption = "CheqDateDisplay"
            CheqDate.ColumnName = "CheqDateDisplay"
            ' SUBSTRING in a column expression is 1-based, so on text laid out as yyyy-MM-dd,
            ' characters 9-10 give the day, 6-7 the month and 1-4 the year, producing dd/MM/yyyy.
            ' The expression relies on CheqDate holding text in that layout.
            CheqDate.Expression = "substring(CheqDate,9,2) + '/' + substring(CheqDate,6,2) + '/' + substring(CheqDate,1,4)"
            ' Adding a column named CheqDateDisplay throws if the returned table already has one;
            ' that ends in the Catch, and the grid is not rebound.
            dt.Columns.Add(CheqDate)

            PaymentDetailGrid.DataSource = dt

        Catch ex As Exception

            MessageBox.Show("Could not show count payment detail!" & ControlChars.NewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
