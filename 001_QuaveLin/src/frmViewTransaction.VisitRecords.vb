' Fills the transaction viewer's grids for sales plans, one-time customers, customer issues, call
' cards, working time, credit notes and returns from data objects. Each query is filtered by the
' rdoDocument choice, the dtpDateFrom to dtpDateTo range, and either all salespeople or the one
' sales number passed in. ShowPDATransaction drives a refresh by calling each Show routine in a
' fixed order with the same checkbox and sales-number text. SalesPlanGrid and WorkingGrid are
' filled cell by cell through named column keys, while the other grids are bound straight to a
' DataTable. Each routine reports its own errors in a message box.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bound by ShowCustomerIssue, with columns built only from its own definitions because
    ''' ShowPDATransaction turns AutoGenerateColumns off first.
    ''' </summary>
    Friend WithEvents CustomerIssueGrid As System.Windows.Forms.DataGridView
    Friend WithEvents CCDetailGrid As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Column named like the ShowRightPromotion data field that ShowCCDetail fills with "Yes" or
    ''' "No" before binding.
    ''' </summary>
    Friend WithEvents ShowRightPromotion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReturnDetailGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ReturnHeaderGrid As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Column named like the ShowSolveStatus data field that ShowCustomerIssue fills with "Yes" or
    ''' "No" before binding.
    ''' </summary>
    Friend WithEvents ShowSolveStatus As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Styles SalesPlanGrid by column position, so index 0 to 11 must match the layout that
    ''' ShowSalesPlanTran fills by key.
    ''' </summary>
    Private Sub SalesPlanTranFormat()
        With SalesPlanGrid
            ' Indexes 0 to 11 are sure to exist after this line, and each one is styled by position
            ' below.
            If .Cols.Count < 12 Then .Cols.Count = 12

            Dim c As C1.Win.C1FlexGrid.Column

            c = .Cols(0)
            c.Caption = "SalesNo"
            c.Width = 60

            c = .Cols(1)
            c.Caption = "Plan Date"
            c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.Width = 80

            c = .Cols(2)
            c.Caption = "Customer Code"
            c.Width = 70

            c = .Cols(3)

            c.Caption = "Customer Name"
            c.Width = 200

            c = .Cols(4)
            c.Caption = "Visit"
            c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' Boolean columns are treated by the FlexGrid as true/false values rather than text,
            ' which suits the flags ShowSalesPlanTran writes into them.
            c.DataType = GetType(System.Boolean)
            c.Width = 40

            c = .Cols(5)
            c.Caption = "Visit Date"
            c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.Width = 80

            c = .Cols(6)
            c.Caption = "Sell"
            c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.DataType = GetType(Boolean)
            c.Width = 50

            c = .Cols(7)
            c.Caption = "Payment"
            c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.DataType = GetType(Boolean)
            c.Width = 50

            c = .Cols(8)
            c.Caption = "Exchange/Refund"
            c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.DataType = GetType(Boolean)
            c.Width = 100

            c = .Cols(9)
            c.Caption = "Count Stock"
            c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.DataType = GetType(Boolean)
            c.Width = 64

            c = .Cols(10)
            c.Caption = "Reason Code"
            c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            c.Width = 80
            ' The code is hidden and only the description in column 11 is shown, although
            ' ShowSalesPlanTran still fills both.
            c.Visible = False

            c = .Cols(11)

            c.Caption = "Reason for non visit"
            c.Width = 150

        End With
    End Sub
    ''' <summary>
    ''' Rebuilds SalesPlanGrid from the plan query: it clears the grid, then writes one row per
    ''' record, working out the Visit flag and formatting both dates. It has no Return statement, so
    ''' the Int16 result is always zero.
    ''' </summary>
    Private Function ShowSalesPlanTran(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Int16
        Dim dsSalesPlan As New DataSet
        Dim dtSalesPlan As DataTable
        Dim dr As DataRow
        Dim row As Integer

        With New SalesPlan
            Try

                If AllSales = True Then
                    ' With AllSales set, bySalesNo is ignored and every salesperson in the date
                    ' range is loaded.
                    dsSalesPlan = .GetSalesPlan_TranByTime(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
                Else
                    dsSalesPlan = .GetSalesPlan_TranBySalesNoByTime(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
                End If
                ' Clearing first stops a refresh from adding the new records below the ones from
                ' the last query.
                Call ClearSalesPlanGrid()
                With SalesPlanGrid
                    For Each dr In dsSalesPlan.Tables(0).Rows
                        ' Each record is inserted just above the grid's last row, so records keep
                        ' their query order and that last row stays at the bottom. For example,
                        ' with 3 rows after clearing, the first record goes in at index 2 and the
                        ' next at index 3.
                        row = .Rows.Count - 1
                        .Rows.Insert(row)
                        .Item(row, "SalesNo") = dr("SalesNo")
                        ' Visit is true only when the raw plan date and visit date give the same
                        ' text. The check runs before either date is reformatted below, so "-Not
                        ' Set-" or an empty visit date never matches a real date.
                        If CV.String(dr("PlanDate")) = CV.String(dr("VisitDate")) Then
                            .Item(row, "Visit") = True
                        Else
                            .Item(row, "Visit") = False
                        End If
                        ' An empty visit date is copied unchanged instead of passing it to
                        ' CV.StringDDMMYYYY.
                        If CV.String(dr("VisitDate")) = "" Then
                            .Item(row, "VisitDate") = dr("VisitDate")
                        Else
                            .Item(row, "VisitDate") = CV.StringDDMMYYYY(dr("VisitDate"))
                        End If

                        ' The "-Not Set-" marker from the query is shown as is; only real plan
                        ' dates are turned into day/month/year text.
                        If CV.String(dr("PlanDate")) = "-Not Set-" Then
                            .Item(row, "PlanDate") = dr("PlanDate")
                        Else
                            .Item(row, "PlanDate") = CV.StringDDMMYYYY(dr("PlanDate"))
                        End If

                        .Item(row, "CustNo") = dr("CustNo")
                        .Item(row, "CustName") = dr("CustName")
                        .Item(row, "VisitReason4") = dr("VisitReason4")
                        .Item(row, "VisitReason1") = dr("VisitReason1")
                        .Item(row, "VisitReason3") = dr("VisitReason3")
                        .Item(row, "VisitReason2") = dr("VisitReason2")
                        .Item(row, "ReasonCode") = dr("ReasonCode")
                        .Item(row, "ReasonDesc") = dr("ReasonDesc")
                        .Item(row, "ColSalePlanLatitude") = CV.String(dr("Latitude"))
                        .Item(row, "ColSalePlanLongitude") = CV.String(dr("Longitude"))
                        .Item(row, "last_modified") = dr("last_modified")

                    Next
                End With
            Catch ex As Exception
                MessageBox.Show("Could not show sales plan transaction!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End With
    End Function
    ''' <summary>
    ''' Binds the first table of the one-time-customer query to OneTimeGrid and returns its row
    ''' count. Finally disposes the DataSet after the Return as well.
    ''' </summary>
    Private Function ShowCustomerOneTime(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Int16
        Dim dsCustOneTime As New DataSet
        Dim dtCustOneTime As DataTable
        Try
            With New CustOneTime

                If AllSales = True Then
                    dsCustOneTime = .GetCustOneTimeByTime(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
                Else
                    dsCustOneTime = .GetCustOneTimeBySalesByTime(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
                End If
                OneTimeGrid.DataSource = dsCustOneTime.Tables(0)
                Return dsCustOneTime.Tables(0).Rows.Count
            End With
        Catch ex As Exception
            MessageBox.Show("Could not show customer one time!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dsCustOneTime.Dispose()
        End Try
        ' Reached only when an exception was caught, so zero means an error as well as no rows.
        Return 0
    End Function
    ''' <summary>
    ''' Loads customer issues through one of two GetTransaction overloads, with or without a sales
    ''' number. It turns SolveStatus into text and binds the table. The result is the row count, or
    ''' 0 if loading failed.
    ''' </summary>
    Private Function ShowCustomerIssue(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Int16
        Dim dtCustomerIssue As New DataTable
        Dim row As Integer = 0
        With New CustomerIssue
            Try
                If AllSales = True Then
                    dtCustomerIssue = .GetTransaction(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
                Else
                    dtCustomerIssue = .GetTransaction(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
                End If
                Dim dr As DataRow
                For Each dr In dtCustomerIssue.Rows
                    ' The text is written into the rows before binding, so the grid shows
                    ' "Yes"/"No" rather than the Boolean.
                    dr("ShowSolveStatus") = IIf(dr("SolveStatus") = True, "Yes", "No")
                Next
                CustomerIssueGrid.DataSource = dtCustomerIssue
                row = dtCustomerIssue.Rows.Count

            Catch ex As Exception
                MessageBox.Show(ex.Message, "ShowCustomerIssue", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End With
        Return row
    End Function
    ''' <summary>
    ''' Reloads the call card header grid and returns its row count, or 0 on error.
    ''' </summary>
    Private Function ShowCCHeader(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Int16
        Dim dtCCHeader As New DataTable
        Dim row As Integer = 0

        ' Refreshes the detail grid with an empty order number before the header loads, so it does
        ' not keep details from an earlier header.
        Call ShowCCDetail("")

        Dim objCustomerStock As New CustomerStock
        Try
            If AllSales = True Then
                dtCCHeader = objCustomerStock.GetCallCardHeaderByTime(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                dtCCHeader = objCustomerStock.GetCallCardHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If
            CCHeaderGrid.DataSource = dtCCHeader
            row = dtCCHeader.Rows.Count

        Catch ex As Exception
            MessageBox.Show(ex.Message, "ShowCCHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return row
    End Function
    ''' <summary>
    ''' Loads the call card lines for one order number into CCDetailGrid, turning PromCorrect into
    ''' "Yes"/"No" text.
    ''' </summary>
    Private Sub ShowCCDetail(ByVal iOrderNo As String)
        Dim dtCCDetail As New DataTable
        Try
            With New CustomerStock
                dtCCDetail = .GetCCDetailByOrderNo(iOrderNo)
            End With
            Dim dr As DataRow
            For Each dr In dtCCDetail.Rows
                dr("ShowRightPromotion") = IIf(dr("PromCorrect") = True, "Yes", "No")
            Next
            CCDetailGrid.DataSource = dtCCDetail

        Catch ex As Exception
            ' Err.Description holds the message of the exception just caught by this Catch.
            MessageBox.Show("Could not show count CC detail!" & vbNewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds WorkingGrid from the working-time query, using the same
    ''' clear-then-insert-above-last-row pattern as ShowSalesPlanTran. It has no Return, so its
    ''' result is zero.
    ''' </summary>
    Private Function ShowSalesWorkingTime(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Int16
        Dim dsSalesPlan As New DataSet
        Dim dtSalesPlan As DataTable
        Dim dr As DataRow
        Dim row As Integer

        With New SalesPlan
            Try

                If AllSales = True Then
                    dsSalesPlan = .GetSales_WorkingTime(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
                Else
                    dsSalesPlan = .GetSales_TranBySalesNoByWorkingTime(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
                End If
                Call ClearWorkingGrid()
                With WorkingGrid
                    For Each dr In dsSalesPlan.Tables(0).Rows
                        row = .Rows.Count - 1
                        .Rows.Insert(row)
                        .Item(row, "SalesNo") = dr("SalesNo")
                        .Item(row, "WorkDate") = RevertDateFromLANREROFormat(dr("WorkDate"))
                        .Item(row, "CustNo") = dr("CustNo")
                        .Item(row, "CustName") = dr("CustName")

                        ' AndAlso stops the text comparison from running on DBNull. A null or
                        ' empty time leaves the new cell blank.
                        If Not IsDBNull(dr("TimeIn")) AndAlso dr("TimeIn") <> "" Then
                            .Item(row, "TimeIn") = dr("TimeIn")
                        End If
                        If Not IsDBNull(dr("TimeOut")) AndAlso dr("TimeOut") <> "" Then
                            .Item(row, "TimeOut") = dr("TimeOut")
                        End If

                        .Item(row, "Task1") = dr("Task1")
                        .Item(row, "Task3") = dr("Task3")
                        .Item(row, "Task9") = dr("Task9")
                        .Item(row, "Task7") = dr("Task7")
                        .Item(row, "Task2") = dr("Task2")
                        .Item(row, "Task4") = dr("Task4")
                        .Item(row, "Task5") = dr("Task5")
                        .Item(row, "Task6") = dr("Task6")
                        .Item(row, "Task8") = dr("Task8")
                        .Item(row, "Task10") = dr("Task10")
                        .Item(row, "Task11") = dr("Task11")
                        .Item(row, "IsVerify") = dr("IsVerify")

                        .Item(row, "ColAuditLatitude") = CV.String(dr("Latitude"))
                        .Item(row, "ColAuditLongitude") = CV.String(dr("Longitude"))
                        .Item(row, "last_modified") = dr("last_modified")


                    Next

                End With

            Catch ex As Exception
                ' Uses the same wording as the sales plan error, so the message alone does not
                ' tell which grid failed.
                MessageBox.Show("Could not show sales plan transaction!" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End With
    End Function
    ''' <summary>
    ''' Refreshes every transaction grid in turn with the current filter, showing the wait cursor
    ''' meanwhile. Return values are ignored.
    ''' </summary>
    Private Sub ShowPDATransaction()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Call ShowSalesHeader(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowOBHeader(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowPayment_Header(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowCN_Header(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowRequest_Header(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowTransfer_Header(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowSalesPlanTran(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowCustomerOneTime(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowCountStk_Header(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowCaseInsuranceHeader(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowCaseRefundHeader(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowBottleHeader(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowTransferMoneyHeader(chkAllSales.Checked, txtSalesNo.Text)
            Call Show_ExchangeHeader(chkAllSales.Checked, txtSalesNo.Text)
            ' Turned off before binding so the grid keeps only its defined columns and does not
            ' add one for each field in the data.
            GPSCustomerGrid.AutoGenerateColumns = False
            Call ShowSalesGPS_Customer(chkAllSales.Checked, txtSalesNo.Text)
            GPSTrackingGrid.AutoGenerateColumns = False
            Call ShowSalesGPS_Tracking(chkAllSales.Checked, txtSalesNo.Text)
            Call Show_MustSell_Header(chkAllSales.Checked, txtSalesNo.Text)
            CustomerIssueGrid.AutoGenerateColumns = False
            Call ShowCustomerIssue(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowCCHeader(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowSalesWorkingTime(chkAllSales.Checked, txtSalesNo.Text)
            Call ShowReturn_Header(chkAllSales.Checked, txtSalesNo.Text)
        Catch ex As Exception
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Splits a quantity of single units into whole packs and leftover units, shown as
    ''' "packs/units". For example, Qty 25 with Packsize 12 gives 25 \ 12 = 2 and 25 Mod 12 = 1, so
    ''' "2/1". A Packsize of 0 raises a divide-by-zero error, and a negative Qty gives negative
    ''' parts, such as "-2/-1" for -25.
    ''' </summary>
    Private Function QtyToStr(ByVal Qty As Int16, ByVal Packsize As Int16) As String
        Dim Pack As Int16 = CInt(Qty \ Packsize)
        Dim Unit As Int16 = CInt(Qty Mod Packsize)
        Return CStr(Pack) & "/" & CStr(Unit)

    End Function
    ''' <summary>
    ''' Clears the return detail grid, then binds the return headers for the filter and returns
    ''' their count, or 0 on error.
    ''' </summary>
    Private Function ShowReturn_Header(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Int16
        Dim dsReturn As New DataSet
        Dim iRow As Integer = 0


        Call ShowRefund_Detail("")

        Dim objTransac As New Transac
        Try
            If AllSales = True Then
                dsReturn = objTransac.GetReturnHeaderByTime(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                dsReturn = objTransac.GetReturnHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If
            ReturnHeaderGrid.DataSource = dsReturn.Tables(0)

            iRow = dsReturn.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return iRow
    End Function
    ''' <summary>
    ''' Same pattern as ShowReturn_Header but for credit notes. Column generation is turned off
    ''' before the first bind.
    ''' </summary>
    Private Function ShowCN_Header(ByVal AllSales As Boolean, ByVal bySalesNo As String) As Int16
        Dim dsCN As New DataSet
        Dim iRow As Integer = 0

        CNHeaderGrid.AutoGenerateColumns = False
        Call ShowCN_Detail("")

        Dim objTransac As New Transac
        Try
            If AllSales = True Then
                dsCN = objTransac.GetCNHeaderByTime(rdoDocument.Checked, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            Else
                dsCN = objTransac.GetCNHeaderBySalesByTime(rdoDocument.Checked, bySalesNo, CV.StringDateEN(dtpDateFrom.Value), CV.StringDateEN(dtpDateTo.Value))
            End If
            CNHeaderGrid.DataSource = dsCN.Tables(0)
            iRow = dsCN.Tables(0).Rows.Count


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return iRow
    End Function
    ''' <summary>
    ''' Binds the credit note lines for one document number. The headers call it with an empty
    ''' number to reset the grid.
    ''' </summary>
    Private Sub ShowCN_Detail(ByVal RefundNo As String)
        Dim dsCN As New DataSet
        Try
            With New Transac
                dsCN = .GetCNDetailByDocNo(RefundNo)
            End With
            CNDetailGrid.DataSource = dsCN.Tables(0)
        Catch
            MessageBox.Show("Could not show count refund detail!" & vbNewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the return lines for one document number to ReturnDetailGrid. Its error text matches
    ''' ShowCN_Detail's, so the message does not say which detail failed.
    ''' </summary>
    Private Sub ShowRefund_Detail(ByVal RefundNo As String)
        Dim dsCN As New DataSet
        Try
            With New Transac
                dsCN = .GetReturnDetailByDocNo(RefundNo)
            End With
            ReturnDetailGrid.DataSource = dsCN.Tables(0)
        Catch
            MessageBox.Show("Could not show count refund detail!" & vbNewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
