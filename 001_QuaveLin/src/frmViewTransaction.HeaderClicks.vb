' Loads and links the header and detail grids of a transaction viewer. Header queries cover the
' range set by the two date pickers, either for every salesperson or for one sales number. A click
' on a header row passes that row's document number to the matching detail loader. Each header
' loader first refreshes its detail grid, then binds the first table of the returned DataSet and
' returns its row count, which stays 0 when the query fails. Several row-click handlers also copy
' the current row's customer number and coordinates into the shared SelectedCustomer,
' SelectedLatitude and SelectedLongitude fields, and the load handler reads settings, sets button
' visibility, logs the opening and removes several tab pages.
Imports QuaveLin.mDeclaration
Imports QuaveLin.mDeclaration.Report
Imports Newtonsoft.Json

Partial Public Class frmViewTransaction
    Inherits System.Windows.Forms.Form

#Region "Request"

    ' Show Request Header
    Private Function ShowRequest_Header(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Int16
        Dim ds As New DataSet
        Dim tCount As Integer = 0

        ' Runs before the new header query, so detail rows from an earlier selection are replaced
        ' even when the header query below fails.
        ShowRequest_Detail("") ' Clear

        Dim objReq As New Request
        Try
            ' AllSales picks the query for every salesperson; otherwise bySalesNo narrows it to
            ' one. Both queries pass rdoDocument.Checked and the two picker dates, formatted by
            ' CV.StringDateEN.
            If AllSales Then
                ds = objReq.GetRequestHeaderByTime(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                ds = objReq.GetRequestHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If

            ' Only the first table of the returned DataSet is shown and counted.
            ReqHeaderGrid.DataSource = ds.Tables(0)
            tCount = ds.Tables(0).Rows.Count
        Catch ex As Exception
            ' On any failure the error text is shown and tCount keeps its starting value of 0, so
            ' the caller sees an empty result rather than an exception.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return tCount
    End Function

    ' Show Request Detail
    Private Sub ShowRequest_Detail(ByVal iReqNo As String)
        Dim ds As New DataSet
        Try
            Dim objReq As New Request

            ' Looks up the detail rows for one request number; the header loader passes an empty
            ' string here to refresh the grid.
            ds = objReq.GetRequestDetailByReqNo2(iReqNo)

            ReqDetailGrid.DataSource = ds.Tables(0)

        Catch ex As Exception
            MessageBox.Show("Could not show count request detail!" & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


    ' Show Customer Stock
    Private Function ShowCustomerStock(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Short
    End Function

#Region "Count Stock"
    ' Show Count Stock Header
    Private Function ShowCountStk_Header(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Int16
        Dim ds As New DataSet
        Dim tCount As Integer = 0

        ' Refreshes the count-stock detail grid first, the same way the request header loader
        ' does.
        ShowCountStk_Detail("") ' Clear

        Try
            Dim objCount As New CountStockOnVan
            If AllSales Then
                ds = objCount.GetCountStkHeaderByTime(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                ds = objCount.GetCountStkHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If
            ' The row count is read just after binding, so a failed query leaves the return value
            ' at 0.
            GridCountStkHeader.DataSource = ds.Tables(0)
            tCount = ds.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show("Could not show count stock header!" & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether or not the query succeeded, after the table has already been bound to
            ' the grid.
            ds.Dispose()
        End Try
        Return tCount
    End Function

    ' Show count stock detail
    Private Sub ShowCountStk_Detail(ByVal iCountNo As String)
        Dim ds As New DataSet
        ' With generated columns turned off, the grid shows only the columns defined on it, not
        ' one column per table column, so the added display columns appear only where such columns
        ' exist.
        Me.GridCountStkDetail.AutoGenerateColumns = False
        Try
            Dim objCount As New CountStockOnVan

            ds = objCount.GetCountStkDetailByCountNo_With_Unit(iCountNo)

            Dim tIcode As String = ""
            Dim tOnhand As Integer, tCount As Integer, tDiff As Integer
            Dim tSOnhand As String, tSCount As String, tSDiff As String
            ' Fills the three display columns of each row before binding, so the grid never shows
            ' a row that lacks its display text.
            For Each dr As DataRow In ds.Tables(0).Rows
                tIcode = CV.String(dr.Item("ItemCode"))
                tOnhand = CV.Integer(dr.Item("OnhandQty"))
                tCount = CV.Integer(dr.Item("CountQty"))
                ' DiffQty is negated before formatting, so a stored difference of 3 is displayed
                ' from -3, and a stored -2 is displayed from 2.
                tDiff = -CV.Integer(dr.Item("DiffQty"))

                ' Each display text comes from Show_StringQty, using the row's item code and one
                ' of its quantities. The three string variables are passed along, but this method
                ' does not read them afterwards.
                dr.Item("OnhandQty_Display") = Show_StringQty(tSOnhand, tIcode, tOnhand)
                dr.Item("CountQty_Display") = Show_StringQty(tSCount, tIcode, tCount)
                dr.Item("DiffQty_Display") = Show_StringQty(tSDiff, tIcode, tDiff)

                ' Lets the form handle pending window messages between rows, so a long detail list
                ' does not freeze the screen. Other events can also run in the middle of the loop.
                System.Windows.Forms.Application.DoEvents()
            Next

            ' Binding happens only after every row has its display text.
            GridCountStkDetail.DataSource = ds.Tables(0)

        Catch ex As Exception
            MessageBox.Show("Could not show count stock detail!" & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ds.Dispose()
        End Try
    End Sub
#End Region

    Private Sub frmViewTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call Language.LanguageRM.Set_Language(Me)

        ' These settings are read once per form load into variables declared outside this file.
        Use_Print_Amphur_Province = SysConfObj.Get_SystemConfig_Value1("Use_Print_Amphur_Province")
        Use_PrintPrefixAddress = SysConfObj.Get_SystemConfig_Value1("Use_PrintPrefixAddress")
        Bill_Header_Original = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_PCInvoice_Original")
        Bill_Header_Copy = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_PCInvoice_Copy")
        Use_35Invoice_Print_Format = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Use_35Invoice_Print_Format")
        Use_Print_CompanyAddress = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Use_Print_CompanyAddress")
        '------------------------------------ ตายคาบ้าน ------------------------------------------
        Dim objEmp As New Employee
        ' Finds the branch of the logged-in user. When the employee record gives an empty branch
        ' code, the code falls back to a second lookup.
        Dim EmpBranchCode As String = objEmp.Get_Employee_BranchCode(Login_Account.UserID)
        If EmpBranchCode.Equals("") Then
            EmpBranchCode = objEmp.Get_EmpOfBranch_BranchCode(Login_Account.UserID)
        End If

        Dim objCus As New Customer

        Dim CustAutoRunning As String = objCus.Get_Customer_Auto_Running(EmpBranchCode)
        ' The save-all-to-customer button is shown and enabled only when the branch's auto-running
        ' value is neither "0" nor empty; otherwise it is hidden and disabled.
        If Not (CustAutoRunning = "0" Or CustAutoRunning = "") Then
            btnSaveAlltoCustomer.Enabled = True
            btnSaveAlltoCustomer.Visible = True
        Else
            btnSaveAlltoCustomer.Enabled = False
            btnSaveAlltoCustomer.Visible = False
        End If
        ' Header grids dock to the top and the last grid of each set fills the remaining space, so
        ' each tab stacks its header above its details.
        OrderHeaderGrid.Dock = DockStyle.Top
        OrderDetailGrid.Dock = DockStyle.Top
        OrderDetailCouponGrid.Dock = DockStyle.Fill
        OBHeaderGrid.Dock = DockStyle.Top
        OBDetailGrid.Dock = DockStyle.Top
        OBDetailCouponGrid.Dock = DockStyle.Fill
        CNHeaderGrid.Dock = DockStyle.Top
        CNDetailGrid.Dock = DockStyle.Fill
        ReqHeaderGrid.Dock = DockStyle.Top
        ReqDetailGrid.Dock = DockStyle.Fill
        TransferHeaderGrid.Dock = DockStyle.Top
        TransferDetailGrid.Dock = DockStyle.Fill
        GridCountStkHeader.Dock = System.Windows.Forms.DockStyle.Top
        PaymentHeaderGrid.Dock = System.Windows.Forms.DockStyle.Top
        PaymentDetailGrid.Dock = System.Windows.Forms.DockStyle.Fill

        ClearDataInForm(Me, "lb*")

        Dim strOldPeriod As String = HaveOldPeriod()
        If strOldPeriod <> "" Then
            MessageAlert.Show_NoHeader(Language.LanguageRM.Get_Language("Have transaction of old period") & " & strOldPeriod & " & vbCrLf & Language.LanguageRM.Get_Language("You have to end period again."), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If

        '------------------------------------ ตายคาบ้าน ------------------------------------------

        '---------------------------------- Task Record --------------------------------------

        Dim tTask() As String = Me.Text.Split(".")
        ' The task id is the part of the form title before the first ".", and the main menu is its
        ' first character. For example, a title of "B07.View Transaction" gives TaskID "B07" and
        ' MainMenu "B". An empty title would make Substring throw.
        With CurrentTask
            .MainMenu = tTask(0).Substring(0, 1)
            .TaskID = tTask(0)
            _TaskID = .TaskID
            .ScreenName = Me.Text
            .ChangeData = ""
        End With

        ' Records the form opening under the task set up just above, so CurrentTask must be filled
        ' before this call.
        Save_Log(CurrentTask, "", "", Action_Log.ACTION_Open_Form, 0, 0, 0, 0)

        ' The cancel-order-booking button is visible only when the user's group has Modified
        ' permission on this task id.
        rGroupPermission = GroupPermissionObj.Get_GroupPermission(_GroupID, _TaskID)
        If rGroupPermission.Modified Then
            btnCancel_OrderBooking.Visible = True
        Else
            btnCancel_OrderBooking.Visible = False
        End If
        '----------------------------------------------------------------------
        TabTransaction.TabPages.RemoveAt(18)
        ' Together with index 18 just above, the pages are removed from the highest index down.
        ' Each removal leaves the lower indexes unchanged, so 18, 16, 15, 12, 11 and 10 all refer
        ' to the original page positions. Reordering these calls would remove different pages.
        TabTransaction.TabPages.RemoveAt(16)
        TabTransaction.TabPages.RemoveAt(15)
        TabTransaction.TabPages.RemoveAt(12)
        TabTransaction.TabPages.RemoveAt(11)
        TabTransaction.TabPages.RemoveAt(10)

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns an empty string, which the load handler treats as having no old-period transaction
    ''' to warn about.
    ''' </summary>
    Private Function HaveOldPeriod() As String
        Return ""
    End Function

#Region "Get Sales Info"
    ''' <summary>
    ''' Returns False only when the lookup throws. When no row matches, it still returns True and
    ''' leaves the three labels unchanged.
    ''' </summary>
    Private Function GetSalesInfo(ByVal iSalesNo As String) As Boolean
        Dim Result As Boolean = True
        Dim ds As New DataSet
        Try
            ds = SalesObj.GetSalesBySales(iSalesNo)
            If ds.Tables(0).Rows.Count > 0 Then
                With ds.Tables(0).Rows(0)
                    lbSalesName.Text = .Item("SalesName")
                    lbVanNo.Text = .Item("VanNo")
                    lbVanDesc.Text = .Item("VanDesc")
                End With
            End If
        Catch ex As Exception
            Result = False
        End Try

        Return Result
    End Function
#End Region

    Private Sub ClearSalesPlanGrid()
        ' Keeps only the first and the last row. For example, with 5 rows, RemoveRange(1, 3) drops
        ' rows 1 to 3 and keeps rows 0 and 4.
        SalesPlanGrid.Rows.RemoveRange(1, SalesPlanGrid.Rows.Count - 2)
    End Sub

    Private Sub ClearRefund_Detail()
        ' Resets the refund detail DataSet only after its detail table exists.
        If Not IsNothing(RefundDetailData.Tables("dtRefundDetail")) Then
            RefundDetailData.Reset()
        End If

    End Sub

    Private Sub lvwRequest_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#Region "Search box"
    Private Sub txtSalesNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesNo.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSalesLookup_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtSalesNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesNo.KeyPress
        ' The Enter key arrives here as character code 13, which equals the value of Keys.Enter.
        If Asc(e.KeyChar) = Keys.Enter Then
            Try
                ' When the lookup button has focus, the lookup path handles the sales number, so
                ' this handler stops to avoid a second lookup.
                If Me.ActiveControl Is btnSalesLookup Then      '--- ENTER BY Lookup Search BOX ---
                    Exit Sub
                End If

                If txtSalesNo.Enabled = False Then
                    Exit Sub
                End If
                ' On a failed lookup, the name label is cleared and the text is reselected, so the
                ' user can type a new number straight away.
                If GetSalesInfo(txtSalesNo.Text) = False Then
                    lbSalesName.Text = ""
                    txtSalesNo.Focus()
                    txtSalesNo.SelectAll()
                End If

            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub btnSalesLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesLookup.Click
        Try
            Dim frmLUp As New frmLookupSales
            ' Only an OK result copies the chosen sales number and refreshes the labels; a
            ' cancelled dialog leaves the box as it was.
            If frmLUp.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtSalesNo.Text = frmLUp.SalesNo

                GetSalesInfo(txtSalesNo.Text)
            End If
            frmLUp.Dispose()
            frmLUp.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSalesLookup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub chkAllSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSales.Click
        Try
            ' Ticking all sales disables the single-sales input and its lookup button; unticking
            ' enables them again.
            txtSalesNo.Enabled = Not chkAllSales.Checked
            btnSalesLookup.Enabled = Not chkAllSales.Checked

            ' Moves the list sort back to the first column each time the all-sales option is
            ' clicked.
            lvwColumnSorter.SortColumn = 0

        Catch ex As Exception
            MessageBox.Show("Could not show transaction data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        txtSalesNo.Focus()
    End Sub

    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#Region "Order Booking"

    Private Sub OrderHeaderGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs)
        ' A click on the column header row gives RowIndex -1 and is ignored, so only data rows
        ' load details.
        If e.RowIndex <> -1 Then
            With OrderHeaderGrid
                ' The detail lookup uses the clicked row index, while the customer and coordinate
                ' values come from the grid's current row through late binding on sender.
                ShowSalesDetail(.Item("colDocNo", e.RowIndex).Value)
                SelectedCustomer = sender.CurrentRow.Cells("ColCustNo_OB").Value
                SelectedLatitude = CV.String(sender.CurrentRow.Cells("ColCustOneTimeLatitude").Value)
                SelectedLongitude = CV.String(sender.CurrentRow.Cells("ColCustOneTimeLongitude").Value)
            End With
        End If
    End Sub
#End Region

#Region "Payment"

    Private Sub PaymentHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PaymentHeaderGrid.CellClick
        ' As with the other header grids, clicks on the header row (-1) are skipped.
        If e.RowIndex <> -1 Then
            With PaymentHeaderGrid
                ShowPayment_Detail(.Item("colPaymentNo", e.RowIndex).Value)
                ' These three shared fields are overwritten on each payment row click, and the
                ' last grid clicked determines their values.
                SelectedCustomer = sender.CurrentRow.Cells("ColCustNo_PaymentHeader").Value
                SelectedLatitude = CV.String(sender.CurrentRow.Cells("ColPaymentLatitude").Value)
                SelectedLongitude = CV.String(sender.CurrentRow.Cells("ColPaymentLongitude").Value)
            End With
        End If
    End Sub

#End Region

#Region "Case Insurance"

    Private Sub CaseInsuranceHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CaseInsuranceHeaderGrid.CellClick
        If e.RowIndex <> -1 Then
            With CaseInsuranceHeaderGrid
                ' Only the detail grid is refreshed here; the shared customer and location fields
                ' are left unchanged.
                ShowCaseInsuranceDetail(.Item("colCaseInsurHeadDocNo", e.RowIndex).Value)
            End With
        End If
    End Sub

#End Region


#Region "Case Refund"

    Private Sub CaseRefundHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CaseRefundHeaderGrid.CellClick
        If e.RowIndex <> -1 Then
            With CaseRefundHeaderGrid
                ShowCaseRefundDetail(.Item("colCaseRefundHeadDocNo", e.RowIndex).Value)
            End With
        End If
    End Sub

#End Region

#Region "Bottle Return"
    Private Sub BottleHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BottleHeaderGrid.CellClick
        If e.RowIndex <> -1 Then
            With BottleHeaderGrid
                ' Loads details by document number only, with no customer or location update.
                ShowBottleDetail(.Item("colBottleHeadDocNo", e.RowIndex).Value)
            End With
        End If
    End Sub
#End Region

#Region "Count Stock"
    Private Sub GridCountStkHeader_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridCountStkHeader.CellClick
        If e.RowIndex <> -1 Then
            With GridCountStkHeader
                ' Passes the count number to the detail loader, which rebuilds the display
                ' quantity columns for that count.
                ShowCountStk_Detail(.Item("ColCountNo_CountStk", e.RowIndex).Value)
            End With
        End If
    End Sub
#End Region

#Region "Quatation Booking"
    Private Sub OBHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OBHeaderGrid.CellClick
        Try
            With OBHeaderGrid
                ' Without a RowIndex check, a header-row click passes -1, the cell lookup throws,
                ' and the empty Catch discards it. A data-row click loads both the order details
                ' and the coupon details for the same order number.
                ShowOBDetail(.Item("ColOrderNo", e.RowIndex).Value)
                ShowOBDetailCoupon(.Item("ColOrderNo", e.RowIndex).Value)
                SelectedCustomer = sender.CurrentRow.Cells("ColCustNo_OB").Value
                SelectedLatitude = CV.String(sender.CurrentRow.Cells("ColOrderBookingLatitude").Value)
                SelectedLongitude = CV.String(sender.CurrentRow.Cells("ColOrderBookingLongitude").Value)
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Return"

    Private Sub ReturnHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ReturnHeaderGrid.CellClick
        If e.RowIndex <> -1 Then
            With ReturnHeaderGrid
                ' The refund detail loader receives the number from the colRefundNo1 column of
                ' this grid.
                ShowRefund_Detail(.Item("colRefundNo1", e.RowIndex).Value)
                SelectedCustomer = sender.CurrentRow.Cells("ColCustNo_RT").Value
                SelectedLatitude = CV.String(sender.CurrentRow.Cells("ColReturnLatitude").Value)
                SelectedLongitude = CV.String(sender.CurrentRow.Cells("ColReturnLongitude").Value)
            End With
        End If

    End Sub

#End Region

#Region "Cash Refund"

    Private Sub CNHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles CNHeaderGrid.CellClick
        If e.RowIndex <> -1 Then
            With CNHeaderGrid
                ' Reads colRefundNo, a different column from the colRefundNo1 column used by the
                ' return grid.
                ShowCN_Detail(.Item("colRefundNo", e.RowIndex).Value)
                SelectedCustomer = sender.CurrentRow.Cells("ColCustNo_CN").Value
                SelectedLatitude = CV.String(sender.CurrentRow.Cells("ColCNLatitude").Value)
                SelectedLongitude = CV.String(sender.CurrentRow.Cells("ColCNLongitude").Value)
            End With
        End If
    End Sub

#End Region

#Region "Request"
    Private Sub ReqHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ReqHeaderGrid.CellClick
        If e.RowIndex <> -1 Then
            With ReqHeaderGrid
                ' Passes the clicked row's request number to the same loader that the header
                ' refresh calls with an empty string.
                ShowRequest_Detail(.Item("colReqNo", e.RowIndex).Value)
            End With
        End If
    End Sub
#End Region

#Region "Transfer Stock"
    Private Sub TransferHeaderGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TransferHeaderGrid.CellClick
        If e.RowIndex <> -1 Then
            With TransferHeaderGrid
                ShowTransfer_Detail(.Item("colTranNo", e.RowIndex).Value)
            End With
        End If
    End Sub

#End Region

#Region "Transfer Money"
    Private Sub dgTransMoneyH_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTransMoneyH.CellContentClick

    End Sub

    Private Sub dgTransMoneyH_Click(sender As Object, e As EventArgs) Handles dgTransMoneyH.Click
        Try
            With dgTransMoneyH
                ' Uses the grid's current row rather than a clicked cell index. If there is no
                ' current row, the resulting exception is swallowed and nothing is loaded.
                ShowTransferMoneyDetail(.Item("colTransMoneyNo", .CurrentRow.Index).Value)
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dtpDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateTo.ValueChanged

    End Sub

    Private Sub chkAllSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllSales.CheckedChanged

    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged

    End Sub

#End Region

#Region "Exchange"
    Private Sub ExchangeHeaderGrid_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ExchangeHeaderGrid.CellContentClick

    End Sub

    Private Sub ExchangeHeaderGrid_Click(sender As Object, e As EventArgs) Handles ExchangeHeaderGrid.Click
        Try
            With ExchangeHeaderGrid
                ' Like the transfer-money grid, this uses the current row on any click, and any
                ' failure is silently ignored.
                Show_ExchangeDetail(.Item("ColExchangeDocNo", .CurrentRow.Index).Value)
            End With
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "AutoGen Projection Planing"
    Private Sub RewardTransHeaderGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles RewardTransHeaderGrid.CellContentClick

    End Sub

#End Region

End Class
