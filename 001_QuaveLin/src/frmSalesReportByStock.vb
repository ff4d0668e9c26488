' Builds a sales-by-stock Excel workbook for van sales staff. The form gathers code lists for
' branches and for general-manager, manager, supervisor and sales staff, and lookup dialogs narrow
' each level. On Preview or Print it writes one worksheet per sales row, listing each customer
' document with per-item quantities, amounts, totals and stock on the van. Load sets every filter
' label to the "all" text and fills the Lp_* code strings. Each lookup resets the levels below it,
' so the chain runs branch, GM, manager, supervisor, sales. Print_Report turns the labels and
' strings into _StringSalesNo and picks a generator from RptName and GB_Report, and the generator
' saves the file under REPORT_EXCEL and opens it.
Imports GemBox.Spreadsheet
Imports System.IO

Public Class frmSalesReportByStock

    ''' <summary>
    ''' Report selector read at print time. Print_Report only acts when it equals "Sales By Stock",
    ''' so an unset or different name makes Preview and Print do nothing.
    ''' </summary>
    Private _rptname As String
    ''' <summary>
    ''' When True, Load hides and disables the condition panel, and Print_Report runs the one-day
    ''' format generator instead of the option-driven one.
    ''' </summary>
    Private _gb_report As Boolean = False
    ''' <summary>
    ''' These data-access objects are created once with the form and reused by every lookup refresh
    ''' and every report run.
    ''' </summary>
    Private ReportUTLObj As New ReportUtility
    Private ReportObj As New Report
    Private SalesObj As New Sales
    Private ProductObj As New Product()
    Private CustomerObj As New Customer()
    Private TransacObj As New Transac()
    Private BranchObj As New Branch
    Private EmployeeObj As New Employee
    ''' <summary>
    ''' Scratch table shared by every loader and by Print_Report. Each call replaces it, so its
    ''' contents only mean something right after the call that filled it.
    ''' </summary>
    Private dt As New DataTable

    ''' <summary>
    ''' Comma-joined branch list. Print_Report ends by setting it to Lp_BranchCode, whatever the
    ''' branch label shows.
    ''' </summary>
    Private _StringBranchCode As String = ""
    ''' <summary>
    ''' Comma-joined sales codes passed to Select_Sales_RPT, so this string decides which sales
    ''' rows, and therefore which worksheets, each generator produces.
    ''' </summary>
    Private _StringSalesNo As String = ""

    ''' <summary>
    ''' The branch and sales lookup handlers set these to True when their dialog returns OK. Nothing
    ''' in this form sets them back to False.
    ''' </summary>
    Private _LP_Branch_Chk As Boolean
    Private _LP_GM_Chk As Boolean
    Private _LP_MGR_Chk As Boolean
    Private _LP_SUP_Chk As Boolean
    Private _LP_SALES_Chk As Boolean
    ''' <summary>
    ''' Set by Cancel_Button just before the form closes.
    ''' </summary>
    Private _User_Cancel As Boolean = False
    ''' <summary>
    ''' Label text that means no restriction. Print_Report compares the branch and sales labels
    ''' against both spellings this value can take.
    ''' </summary>
    Private sALL As String

    ''' <summary>
    ''' Holds the DaySalesReport_Item system setting read in Load, which the one-day format passes
    ''' as the first filter to Select_Product_RPT. It stays "0" if Load has not run.
    ''' </summary>
    Private Use_DaySalesReport_Item As String = "0"


    ''' <summary>
    ''' Write-only for the caller. Because it is read only when a report runs, it may be assigned
    ''' before or after the form loads.
    ''' </summary>
    Friend WriteOnly Property RptName() As String
        Set(ByVal value As String)
            _rptname = value
        End Set
    End Property

    ''' <summary>
    ''' Must be assigned before the form is shown, because the Load handler reads _gb_report only
    ''' once to hide the condition panel.
    ''' </summary>
    Friend WriteOnly Property GB_Report() As Boolean
        Set(ByVal value As Boolean)
            _gb_report = value
        End Set
    End Property

    ''' <summary>
    ''' Order matters here. The labels are set to sALL before the lists are built, so the labels and
    ''' the Lp_* strings agree that nothing is filtered yet.
    ''' </summary>
    Private Sub frmSalesReportByStock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ClearDataInForm(Me, "lb*")

        ' Set language
        Call Set_Language(Me)

        'call find sales report [ALL]
        If LANRERO.Use_Language = "TH" Then
            ' This spelling must match one that Print_Report checks, or an "all" label would be
            ' treated as a specific choice.
            sALL = "ทั้งหมด"
        Else
            sALL = "ALL"
        End If

        ' In the GB_Report mode the filter panel is neither shown nor usable, so the run always
        ' uses the lists built here at load.
        If _gb_report = True Then
            pnlCondition.Enabled = False
            pnlCondition.Visible = False
        End If

        lbBranchCode.Text = sALL
        lbGMgrCode.Text = sALL
        lbMgr.Text = sALL
        lbSup.Text = sALL
        lbSalesCode.Text = sALL

        ' The lists are built top-down (branches, general managers, managers, supervisors, then
        ' sales), the same order in which the lookup buttons refresh them.
        Call LoadBranchShow()
        Call LoadGMShowShow()
        Call LoadMGRShow()
        Call LoadSupervisorShow()
        Call LoadSalesShow()

        ' The folder is created up front, and each generator checks again right before saving, so
        ' a deleted folder does not make the save fail.
        If (Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
            System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
        End If

        Dim SysObj As New SysConf()
        ' Read once per form load, so a change to the setting takes effect the next time the form
        ' opens.
        Use_DaySalesReport_Item = SysObj.Get_SystemConfig_Value1("DaySalesReport_Item")

        ' The progress bar starts empty and each generator sets its maximum to the number of sales
        ' rows.
        pgbWork.Value = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#Region "FUNCTION"

    ''' <summary>
    ''' Builds Lp_BranchCode from every row of Select_BranchLookup: each code goes through CSQ, a
    ''' comma follows it, and the last comma is cut off. For codes B01 and B02 the loop yields
    ''' CSQ("B01"),CSQ("B02"), plus a trailing comma that the trim removes. With no rows the string
    ''' stays empty and the trim is skipped.
    ''' </summary>
    Private Sub LoadBranchShow()
        Lp_BranchCode = ""

        dt = BranchObj.Select_BranchLookup()
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim BranchCode As String = dt.Rows(i).Item("BranchCode")
            Lp_BranchCode &= CSQ(BranchCode) & ","
        Next

        If Lp_BranchCode <> "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If

        ' Keeps a copy for Print_Report. That copy is overwritten again when a report runs.
        _StringBranchCode = Lp_BranchCode

    End Sub

    ''' <summary>
    ''' Same build as LoadBranchShow, over the rows of Select_EmployeeLookupGMgr, into Lp_GMCode. An
    ''' empty lookup leaves Lp_GMCode empty.
    ''' </summary>
    Private Sub LoadGMShowShow()
        Lp_GMCode = ""

        dt = EmployeeObj.Select_EmployeeLookupGMgr()
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim EmpCode As String = dt.Rows(i).Item("EmpCode")
            Lp_GMCode &= CSQ(EmpCode) & ","
        Next

        If Lp_GMCode <> "" Then
            Lp_GMCode = Lp_GMCode.Substring(0, Lp_GMCode.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Same build over Select_EmployeeLookup into Lp_MGRCode, except that CSQ("") is appended as
    ''' one extra entry after the loop.
    ''' </summary>
    Private Sub LoadMGRShow()
        Lp_MGRCode = ""

        dt = EmployeeObj.Select_EmployeeLookup()

        For i As Integer = 0 To dt.Rows.Count - 1
            Dim EmpCode As String = dt.Rows(i).Item("EmpCode")
            Lp_MGRCode &= CSQ(EmpCode) & ","
        Next
        ' Because this entry is always added, Lp_MGRCode is never empty and the trim below always
        ' runs. Codes M1 and M2 give CSQ("M1"),CSQ("M2"),CSQ(""), and no rows give CSQ("") alone.
        Lp_MGRCode = Lp_MGRCode & CSQ("") & ","

        If Lp_MGRCode <> "" Then
            Lp_MGRCode = Lp_MGRCode.Substring(0, Lp_MGRCode.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Same build over Select_EmployeeLookupSupervisor into Lp_SupCode. Print_Report later passes
    ''' this string to Select_EmployeeViewSales when the sales label shows all.
    ''' </summary>
    Private Sub LoadSupervisorShow()
        Lp_SupCode = ""

        dt = EmployeeObj.Select_EmployeeLookupSupervisor()

        For i As Integer = 0 To dt.Rows.Count - 1
            Dim EmpCode As String = dt.Rows(i).Item("EmpCode")
            Lp_SupCode &= CSQ(EmpCode) & ","
        Next

        If Lp_SupCode <> "" Then
            Lp_SupCode = Lp_SupCode.Substring(0, Lp_SupCode.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Same build over Select_EmployeeLookupSales(False) into Lp_SalesCode. The result is also
    ''' copied to _StringSalesNo, so a run with no further filtering still has a sales list.
    ''' </summary>
    Private Sub LoadSalesShow()
        Lp_SalesCode = ""

        dt = EmployeeObj.Select_EmployeeLookupSales(False)
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim EmpCode As String = dt.Rows(i).Item("EmpCode")
            Lp_SalesCode &= CSQ(EmpCode) & ","
        Next

        If Lp_SalesCode <> "" Then
            Lp_SalesCode = Lp_SalesCode.Substring(0, Lp_SalesCode.Length - 1)
        End If

        _StringSalesNo = Lp_SalesCode

    End Sub

    ''' <summary>
    ''' Checking Enabled and then disabling the button stops a second click from starting another
    ''' run while the generators pump messages through Application.DoEvents. Finally turns it back
    ''' on even when Print_Report throws.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        If btnPreview.Enabled = True Then
            btnPreview.Enabled = False
            Try
                Call Print_Report(False)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "btnPreview", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                btnPreview.Enabled = True
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Runs the same path as Preview but does not disable itself. Print_Report does not read its
    ''' argument, so both buttons produce the same workbook.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call Print_Report(True)
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        If _User_Cancel = False Then
            _User_Cancel = True
        End If
        ' For a modal form, setting DialogResult already closes it; Close also ends the form when
        ' it was shown modelessly.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '*** Print report ***
    Private Function Print_Report(ByVal iPreview As Boolean) As Boolean
        ' Resolves the sales list from the filter labels and then dispatches on _rptname. Any
        ' exception is shown in a message box and the function returns False.
        Try

            ' Both spellings are checked because sALL is "ALL" or the Thai word depending on
            ' LANRERO.Use_Language.
            If Me.lbBranchCode.Text.Trim = "ALL" Or Me.lbBranchCode.Text.Trim = "ทั้งหมด" Then
                ' When the branch label means all, the list is rebuilt from a fresh branch lookup
                ' in the same CSQ-and-comma form as LoadBranchShow.
                dt = Me.BranchObj.Select_BranchLookup()
                _StringBranchCode = ""
                For Each r As DataRow In dt.Rows
                    _StringBranchCode &= CSQ(CV.String(r!BranchCode))
                    _StringBranchCode &= ","
                Next
                ' The EndsWith check covers an empty lookup, where there is no trailing comma to
                ' trim.
                If _StringBranchCode.EndsWith(",") Then
                    _StringBranchCode = _StringBranchCode.Substring(0, _StringBranchCode.Length - 1) 'หักตัวสุดท้ายออก
                End If
            End If


            ' When the sales label means all, the sales list becomes every code that
            ' Select_EmployeeViewSales returns for the current Lp_SupCode. A supervisor, manager
            ' or branch choice therefore still narrows the worksheets even when no single sales
            ' person is chosen.
            If Me.lbSalesCode.Text.Trim = "ALL" Or Me.lbSalesCode.Text.Trim = "ทั้งหมด" Then
                dt = Me.EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)
                _StringSalesNo = ""
                For Each r As DataRow In dt.Rows
                    _StringSalesNo = _StringSalesNo & CSQ(CV.String(r!EmpCode))
                    _StringSalesNo &= ","
                Next
                If _StringSalesNo.EndsWith(",") Then
                    _StringSalesNo = _StringSalesNo.Substring(0, _StringSalesNo.Length - 1) 'หักตัวสุดท้ายออก
                End If
            Else
                ' After a specific sales choice the label no longer shows all, so Lp_SalesCode is
                ' used as it stands.
                _StringSalesNo = Lp_SalesCode
            End If

            ' This assignment runs on every call, after the branch block above.
            _StringBranchCode = Lp_BranchCode

            Select Case _rptname
                Case "Sales By Stock"
                    ' GB_Report selects the one-day layout with exchange columns. Otherwise the
                    ' run uses the layout that honours the credit-note and free-item options.
                    If _gb_report Then
                        Call Generate_Excel_Sales_Stock_NEW_Format()
                    Else
                        ' rdoIncludingCN and chkFreeItemIncluding are read at click time, so
                        ' changing them between runs changes the next workbook.
                        Call Generate_Excel_Sales_Stock_NEW(rdoIncludingCN.Checked, chkFreeItemIncluding.Checked)
                    End If


                ' Any other report name runs no generator and shows no message.
                Case Else

            End Select


        Catch ex As Exception
            ' Each generator catches its own exceptions, so this handler only sees failures from
            ' building the sales and branch lists.
            Print_Report = False
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region



    ''' <summary>
    ''' Writes one sheet per sales row. Item names fill header row 5 and the van's stock fills row
    ''' 6, and each document row then lists invoice quantities per item and three amounts. Below the
    ''' data come Total Sell, Exchange(Damage), Balance and Diff rows per item, plus sums of the
    ''' amount columns.
    ''' </summary>
    Private Function Generate_Excel_Sales_Stock() As Boolean

        Dim dtSales As New DataSet
        Dim dtStock As New DataSet
        Dim dtCustomer As New DataSet
        Dim FromDate As String
        Dim ToDate As String

        Dim StartRow As Integer = 0
        Dim StartColumn1 As Integer = 0
        Dim StartColumn2 As Integer = 0
        Dim StyleCompanyHeader As CellStyle, StyleTableHeaderLeft As CellStyle, StyleTableHeaderRight As CellStyle, StyleTableData As CellStyle, StyleTableTHB As CellStyle, StyleTableVatAmt As CellStyle
        Dim ef As ExcelFile

        Try

            ' Registers the GemBox license before this method creates its ExcelFile.
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
            ef = New ExcelFile
            ' Raises the library's limit on how many cells a single range operation may affect,
            ' since styling blocks of many documents times many items can exceed a small limit.
            ef.GroupMethodsAffectedCellsLimit = 200000
            ef.DefaultFontName = "Tahoma"
            ' GemBox font sizes are in twentieths of a point, so 400 sets a 20-point default.
            ef.DefaultFontSize = 400

            StyleTableHeaderLeft = New CellStyle
            StyleTableHeaderLeft.Font.Weight = ExcelFont.BoldWeight
            StyleTableHeaderLeft.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableHeaderLeft.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableHeaderLeft.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableHeaderRight = New CellStyle
            StyleTableHeaderRight.Font.Weight = ExcelFont.BoldWeight
            StyleTableHeaderRight.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableHeaderRight.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableHeaderRight.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            ' Rotated 90 degrees so long item names fit in narrow item columns. It is applied only
            ' to the item name cells.
            StyleTableHeaderRight.Rotation = 90

            StyleTableData = New CellStyle
            StyleTableData.Font.Weight = ExcelFont.NormalWeight
            StyleTableData.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableTHB = New CellStyle
            StyleTableTHB.Font.Weight = ExcelFont.NormalWeight
            StyleTableTHB.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableTHB.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableTHB.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableVatAmt = New CellStyle
            StyleTableVatAmt.Font.Weight = ExcelFont.NormalWeight
            ' Thousands separator with two decimals, for the money columns.
            StyleTableVatAmt.NumberFormat = "#,##0.00"
            StyleTableVatAmt.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableVatAmt.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            ' Both dates come from the pickers and go to Select_Customer_RPT, so every sheet
            ' covers the same range.
            FromDate = CV.StringDateEN(Me.dtFromDate.Value)
            ToDate = CV.StringDateEN(Me.dtToDate.Value)

            dtSales = New DataSet
            ' The _StringSalesNo chosen by Print_Report decides which sales rows, and so which
            ' worksheets, appear.
            Call SalesObj.Select_Sales_RPT(dtSales, _StringSalesNo)

            dtStock = New DataSet
            ' Empty filters; the order of the returned items sets the column order on every sheet.
            Call ProductObj.Select_Product_RPT(dtStock, "", "")

            ' One progress step per sales row, advanced after each sheet is finished.
            Me.pgbWork.Maximum = dtSales.Tables("Sales").Rows.Count
            Me.pgbWork.Value = 0

            Me.lblWork.Text = " Please wait..."
            Me.lblWork.Visible = True

            'For each sales
            For Each drSales As DataRow In dtSales.Tables("Sales").Rows


                ' VanNo ties the sales row to the van whose stock is read for each item.
                Dim SalesNo As String = CV.String(drSales!SalesNo)
                Dim VanNo As String = CV.String(drSales!VanNo)

                'Create WorkSheet 
                Dim ws1 As ExcelWorksheet

                ' Each sheet is named after its sales code, so each sales row gets its own tab.
                ws1 = ef.Worksheets.Add(SalesNo)
                ws1.PrintOptions.Portrait = False

                StartColumn1 = 0
                StartColumn2 = 0
                ' Rows 0 to 2 hold the title block, and the table starts at row 5.
                StartRow = StartColumn1

                ' The date part comes from LANRERO.CurrentDate and the time part from the local clock.
                ws1.Cells(0, StartColumn2).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")
                ' This layout always labels itself as excluding credit notes; it has no option for
                ' them.
                ws1.Cells(1, StartColumn2).Value = Me.xpcReportName.Text & "  [Excluding Credit Note] "
                ws1.Cells(2, StartColumn2).Value = " วันที่(Date) : " & CV.StringDDMMMYYYY(FromDate, " ") & " To " & CV.StringDDMMMYYYY(ToDate, " ")

                Dim CellStyleTitle As New CellStyle()
                CellStyleTitle.Font.Weight = ExcelFont.BoldWeight
                ws1.Cells(0, StartColumn2).Style = CellStyleTitle

                ' From here StartColumn1 is used as a row number: the header starts at row 5 and,
                ' later, the data at row 7.
                StartColumn1 = 5
                StartRow = StartColumn1
                StartColumn2 = 0

                ws1.Cells(StartRow, 0).Value = "No"
                ws1.Cells(StartRow, 1).Value = "Customer Code"
                ws1.Cells(StartRow, 2).Value = "Customer Name"
                ws1.Cells(StartRow, 3).Value = "Sales Order No."
                ' GetSubrangeRelative takes first row, first column, width and height, so each
                ' call merges one column down rows 5 and 6. Column 3 is not merged because row 6
                ' holds the Stock on Van label under its heading.
                ws1.Cells.GetSubrangeRelative(StartRow, 0, 1, 2).Merged = True
                ws1.Cells.GetSubrangeRelative(StartRow, 1, 1, 2).Merged = True
                ws1.Cells.GetSubrangeRelative(StartRow, 2, 1, 2).Merged = True

                StartRow = StartRow + 1
                ' Row 6 is the stock row. Its item cells are filled only while the first document
                ' row is written.
                ws1.Cells(StartRow, 3).Value = "Stock on Van"

                StartColumn2 = 4
                ' Item names go in row 5 from column 4 rightwards, and when the loop ends
                ' StartColumn2 is the first column after the items. With three items, the names
                ' fill columns 4 to 6 and StartColumn2 ends at 7.
                For Each drStock As DataRow In dtStock.Tables("Item").Rows
                    ws1.Cells(StartRow - 1, StartColumn2).Value = CV.String(drStock!ItemDesc)
                    StartColumn2 = StartColumn2 + 1
                    Application.DoEvents()
                Next

                ' Styles both header rows from column 0 across StartColumn2 columns, then
                ' overwrites the item name cells with the rotated style.
                ws1.Cells.GetSubrangeRelative(StartColumn1, 0, StartColumn2, 2).Style = StyleTableHeaderLeft
                ws1.Cells.GetSubrangeRelative(StartColumn1, 4, StartColumn2 - 4, 1).Style = StyleTableHeaderRight
                ' Amount headings sit right after the items, in columns StartColumn2 to
                ' StartColumn2 + 2. With three items that is columns 7 to 9.
                ws1.Cells(StartRow - 1, StartColumn2).Value = "Net Sales (Ex. Vat)"
                ws1.Cells(StartRow - 1, StartColumn2 + 1).Value = "Vat"
                ws1.Cells(StartRow - 1, StartColumn2 + 2).Value = "Net Sales (In. Vat)"
                ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 3, 2).Style = StyleTableHeaderLeft

                Dim idx As Integer = 1
                Dim DocNo As String
                Dim NetTotal As Double
                Dim VatTotal As Double
                Dim TotalAfterDisc As Double
                Dim CustomerNo As String
                Dim CustomerName As String
                Dim ItemCode As String
                Dim StockOnhand As Integer

                dtCustomer = New DataSet
                ' One row per document returned for this sales code and date range.
                Call CustomerObj.Select_Customer_RPT(dtCustomer, SalesNo, FromDate, ToDate)

                ' Data rows start at row 7, directly under the Stock on Van row.
                StartColumn1 = 7
                StartRow = StartColumn1
                For Each drCustomer As DataRow In dtCustomer.Tables("Customer").Rows

                    CustomerNo = CV.String(drCustomer!CustNo)
                    CustomerName = CV.String(drCustomer!CustName)
                    DocNo = CV.String(drCustomer!DocNo)
                    TotalAfterDisc = CV.Double(drCustomer!TotalAfterDisc)
                    VatTotal = CV.Double(drCustomer!VatTotal)
                    NetTotal = CV.Double(drCustomer!NetTotal)

                    ' The running number is written as text.
                    ws1.Cells(StartRow, 0).Value = idx.ToString("##0")
                    ws1.Cells(StartRow, 1).Value = CustomerNo
                    ws1.Cells(StartRow, 2).Value = CustomerName
                    ws1.Cells(StartRow, 3).Value = DocNo

                    StartColumn2 = 4
                    For Each drStock As DataRow In dtStock.Tables("Item").Rows
                        ItemCode = CV.String(drStock!ItemCode)
                        ' Stock is fetched only while row 7 is written, so a sheet with no
                        ' documents leaves row 6 without stock values.
                        If StartRow = 7 Then
                            StockOnhand = ProductObj.Get_StockOnhandQty(VanNo, ItemCode)
                            ws1.Cells(StartRow - 1, StartColumn2).Value = StockOnhand
                        End If
                        ' Each item cell is a separate quantity call, so the number of calls per
                        ' sheet is documents times items.
                        ws1.Cells(StartRow, StartColumn2).Value = TransacObj.Get_Invoice_Qty(DocNo, ItemCode) '(Qty - Free)
                        StartColumn2 = StartColumn2 + 1
                        Application.DoEvents()
                    Next

                    ' Amounts land in the three columns after the last item, under their headings.
                    ws1.Cells(StartRow, StartColumn2).Value = TotalAfterDisc
                    ws1.Cells(StartRow, StartColumn2 + 1).Value = VatTotal
                    ws1.Cells(StartRow, StartColumn2 + 2).Value = NetTotal

                    idx = idx + 1
                    StartRow = StartRow + 1

                    Application.DoEvents()

                Next

                ' Totals are written only when at least one document row was added. An empty sheet
                ' keeps just its headers.
                If StartRow > StartColumn1 Then

                    ws1.Cells(StartRow, 3).Value = "Total Sell"
                    ws1.Cells(StartRow + 1, 3).Value = "Exchange(Damage)"
                    ws1.Cells(StartRow + 2, 3).Value = "Balance"
                    ws1.Cells(StartRow + 3, 3).Value = "Diff"

                    StartColumn2 = 4
                    For Each DrStock As DataRow In dtStock.Tables("Item").Rows
                        ' Total Sell is the SUM of the item column's data rows. With data in rows
                        ' 7 to 9 the range starts at row 7 with a height of StartRow -
                        ' StartColumn1 = 3.
                        ws1.Cells(StartRow, StartColumn2).Formula = "=SUM(" & ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 1, StartRow - StartColumn1).ToString & ")"
                        ' A zero placeholder for the exchange or damage count, to be typed over in
                        ' the sheet.
                        ws1.Cells(StartRow + 1, StartColumn2).Value = 0
                        ' Balance is stock on van (row 6) minus Total Sell minus Exchange. Stock
                        ' 20, sold 12 and exchange 0 give 8.
                        ws1.Cells(StartRow + 2, StartColumn2).Formula = "=" & ws1.Cells.GetSubrangeRelative(StartColumn1 - 1, StartColumn2, 1, 1).ToString & "-" & ws1.Cells.GetSubrangeRelative(StartRow, StartColumn2, 1, 1).ToString & "-" & ws1.Cells.GetSubrangeRelative(StartRow + 1, StartColumn2, 1, 1).ToString
                        ' Diff subtracts Balance from the same expression, so with the formulas as
                        ' written it evaluates to 20 - 12 - 0 - 8 = 0. It moves away from zero
                        ' only when a Balance cell is typed over.
                        ws1.Cells(StartRow + 3, StartColumn2).Formula = "=" & ws1.Cells.GetSubrangeRelative(StartColumn1 - 1, StartColumn2, 1, 1).ToString & "-" & ws1.Cells.GetSubrangeRelative(StartRow, StartColumn2, 1, 1).ToString & "-" & ws1.Cells.GetSubrangeRelative(StartRow + 1, StartColumn2, 1, 1).ToString & "-" & ws1.Cells.GetSubrangeRelative(StartRow + 2, StartColumn2, 1, 1).ToString
                        StartColumn2 = StartColumn2 + 1
                        Application.DoEvents()
                    Next

                    ' Borders run from the first data row through the four total rows: columns 0
                    ' to 3 get the plain style and the item columns the centred one.
                    ws1.Cells.GetSubrangeRelative(StartColumn1, 0, 4, StartRow + 4 - StartColumn1).Style = StyleTableData
                    ' The height StartRow + 4 - StartColumn1 covers the data rows plus the four
                    ' total rows.
                    ws1.Cells.GetSubrangeRelative(StartColumn1, 4, StartColumn2 - 4, StartRow + 4 - StartColumn1).Style = StyleTableTHB

                    ws1.Cells(StartRow, StartColumn2).Value = "Net Sales (Ex. Vat)"
                    ws1.Cells(StartRow, StartColumn2 + 1).Value = "Vat"
                    ws1.Cells(StartRow, StartColumn2 + 2).Value = "Net Sales (In. Vat)"
                    ' On the Exchange row, under the amount headings repeated on the Total Sell
                    ' row, each cell is the SUM of its amount column's data rows.
                    ws1.Cells(StartRow + 1, StartColumn2).Formula = "=SUM(" & ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 1, StartRow - StartColumn1).ToString & ")"
                    ws1.Cells(StartRow + 1, StartColumn2 + 1).Formula = "=SUM(" & ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2 + 1, 1, StartRow - StartColumn1).ToString & ")"
                    ws1.Cells(StartRow + 1, StartColumn2 + 2).Formula = "=SUM(" & ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2 + 2, 1, StartRow - StartColumn1).ToString & ")"
                    ' Applies the money format to the three amount columns from the first data row
                    ' through the four total rows.
                    ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 3, StartRow + 4 - StartColumn1).Style = StyleTableVatAmt


                    ' Columns 1 to 3 auto-fit their content, item columns get a fixed 6 characters
                    ' and the three amount columns 17, with widths in 1/256 of a character. With
                    ' three items, columns 4 to 6 are 6 wide and columns 7 to 9 are 17 wide;
                    ' column 0 keeps its default width.
                    For i As Integer = 1 To StartColumn2 + 2
                        If i >= 4 Then
                            If i >= StartColumn2 Then
                                ws1.Columns(i).Width = 256 * 17
                            Else
                                ws1.Columns(i).Width = 256 * 6
                            End If
                        Else
                            ws1.Columns(i).AutoFit()
                        End If
                        Application.DoEvents()
                    Next

                End If

                ' The progress bar moves once per finished sheet, whether or not that sheet had
                ' documents.
                Me.pgbWork.Value += 1
                Application.DoEvents()

            Next

            If (Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' Fixed file name, so each run overwrites the last workbook. If that file is held open
            ' by another program the save throws, and the catch below reports it.
            ef.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\" & "SalesAndStockOnVanReportByVan_SalesOrder_Item.xlsx")

            MessageAlert.Show_NoHeader(Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' Opens the saved workbook with whatever program the system associates with .xlsx
            ' files.
            Process.Start(Application.StartupPath & "\REPORT_EXCEL\" & "SalesAndStockOnVanReportByVan_SalesOrder_Item.xlsx")

            Generate_Excel_Sales_Stock = True

        Catch ex As Exception
            Generate_Excel_Sales_Stock = False
            ' ChooseRpt_Excel is cleared on any failure in this generator.
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    ''' <summary>
    ''' Same one-sheet-per-sales structure as the layout above, with the item totals and the van's
    ''' stock moved below the data. Credit notes (TransacType "4") appear as negative rows, and free
    ''' quantities follow IncludeFreeQty. The totals split sales from returns by sign.
    ''' </summary>
    Private Function Generate_Excel_Sales_Stock_NEW(ByVal IncludeCN As Boolean, ByVal IncludeFreeQty As Boolean) As Boolean

        Dim dtSales As New DataSet
        Dim dtStock As New DataSet
        Dim dtCustomer As New DataSet
        Dim FromDate As String
        Dim ToDate As String

        Dim StartRow As Integer = 0
        Dim StartColumn1 As Integer = 0
        Dim StartColumn2 As Integer = 0
        Dim StyleCompanyHeader As CellStyle, StyleTableHeaderLeft As CellStyle, StyleTableHeaderRight As CellStyle, StyleTableData As CellStyle, StyleTableTHB As CellStyle, StyleTableVatAmt As CellStyle
        Dim ef As ExcelFile

        Try

            ' Registers the GemBox license before this method creates its ExcelFile.
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

            ef = New ExcelFile
            ' The same range-operation limit as the other generators, set higher here.
            ef.GroupMethodsAffectedCellsLimit = 500000
            ef.DefaultFontName = "Tahoma"
            ef.DefaultFontSize = 400

            StyleTableHeaderLeft = New CellStyle
            StyleTableHeaderLeft.Font.Weight = ExcelFont.BoldWeight
            StyleTableHeaderLeft.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableHeaderLeft.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableHeaderLeft.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableHeaderRight = New CellStyle
            StyleTableHeaderRight.Font.Weight = ExcelFont.BoldWeight
            StyleTableHeaderRight.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableHeaderRight.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableHeaderRight.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            StyleTableHeaderRight.Rotation = 90

            StyleTableData = New CellStyle
            StyleTableData.Font.Weight = ExcelFont.NormalWeight
            StyleTableData.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableTHB = New CellStyle
            StyleTableTHB.Font.Weight = ExcelFont.NormalWeight
            StyleTableTHB.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableTHB.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableTHB.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableVatAmt = New CellStyle
            StyleTableVatAmt.Font.Weight = ExcelFont.NormalWeight
            StyleTableVatAmt.NumberFormat = "#,##0.00"
            StyleTableVatAmt.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableVatAmt.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            FromDate = CV.StringDateEN(Me.dtFromDate.Value)
            ToDate = CV.StringDateEN(Me.dtToDate.Value)

            dtSales = New DataSet
            Call SalesObj.Select_Sales_RPT(dtSales, _StringSalesNo)

            dtStock = New DataSet
            Call ProductObj.Select_Product_RPT(dtStock, "", "")

            Me.pgbWork.Maximum = dtSales.Tables("Sales").Rows.Count
            Me.pgbWork.Value = 0

            Me.lblWork.Text = " Please wait..."
            Me.lblWork.Visible = True

            'For each sales
            For Each drSales As DataRow In dtSales.Tables("Sales").Rows


                ' SalesName is printed in the sheet's title block.
                Dim SalesNo As String = CV.String(drSales!SalesNo)
                Dim SalesName As String = CV.String(drSales!SalesName)
                Dim VanNo As String = CV.String(drSales!VanNo)

                'Create WorkSheet 
                Dim ws1 As ExcelWorksheet

                ' Each sheet is named after its sales code, as in the layout above.
                ws1 = ef.Worksheets.Add(SalesNo)
                ws1.PrintOptions.Portrait = False

                StartColumn1 = 0
                StartColumn2 = 0
                StartRow = StartColumn1

                Dim StrOptions As String = ""

                ws1.Cells(0, StartColumn2).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")

                ' Both options are echoed in the title line, so a printed sheet states what it
                ' includes.
                If IncludeCN = True Then
                    StrOptions = StrOptions & "  " & "[Including Credit Note] "
                Else
                    StrOptions = StrOptions & "  " & "[Excluding Credit Note] "
                End If

                If IncludeFreeQty = True Then
                    StrOptions = StrOptions & "  " & "[Including Free Item] "
                Else
                    StrOptions = StrOptions & "  " & "[Excluding Free Item] "
                End If

                ' The report name comes from the form's caption control, followed by the two
                ' option tags.
                ws1.Cells(1, StartColumn2).Value = Me.xpcReportName.Text & "  " & StrOptions
                ws1.Cells(2, StartColumn2).Value = " วันที่(Date) : " & CV.StringDDMMMYYYY(FromDate, " ") & " To " & CV.StringDDMMMYYYY(ToDate, " ")
                ' Row 3 identifies the sales person whose documents follow.
                ws1.Cells(3, StartColumn2).Value = "พนักงานขาย : " & SalesNo & "  " & SalesName

                Dim CellStyleTitle As New CellStyle()
                CellStyleTitle.Font.Weight = ExcelFont.BoldWeight
                ws1.Cells(0, StartColumn2).Style = CellStyleTitle

                ' Only row 5 holds headings here, because stock on van moves to the totals. Data
                ' still starts at row 7, and row 6 is covered by the merged header cells.
                StartColumn1 = 5
                StartRow = StartColumn1
                StartColumn2 = 0

                ws1.Cells(StartRow, 0).Value = "No"
                ws1.Cells(StartRow, 1).Value = "Customer Code"
                ws1.Cells(StartRow, 2).Value = "Customer Name"
                ws1.Cells(StartRow, 3).Value = "Sales Order No."
                ' Columns 0 to 2 merge rows 5 and 6. Column 3 and the item columns stay single
                ' cells.
                ws1.Cells.GetSubrangeRelative(StartRow, 0, 1, 2).Merged = True
                ws1.Cells.GetSubrangeRelative(StartRow, 1, 1, 2).Merged = True
                ws1.Cells.GetSubrangeRelative(StartRow, 2, 1, 2).Merged = True

                StartColumn2 = 4
                ' Item headings combine code and description, and StartColumn2 again ends one
                ' column past the last item.
                For Each drStock As DataRow In dtStock.Tables("Item").Rows
                    ws1.Cells(StartRow, StartColumn2).Value = CV.String(drStock!ItemCode) & "  " & CV.String(drStock!ItemDesc)
                    StartColumn2 = StartColumn2 + 1
                    Application.DoEvents()
                Next

                ' Same header styling as the layout above: a plain bold block, then the rotated
                ' style on the item cells.
                ws1.Cells.GetSubrangeRelative(StartColumn1, 0, StartColumn2, 2).Style = StyleTableHeaderLeft
                ws1.Cells.GetSubrangeRelative(StartColumn1, 4, StartColumn2 - 4, 1).Style = StyleTableHeaderRight
                ws1.Cells(StartRow, StartColumn2).Value = "Net Sales (Ex. Vat)"
                ws1.Cells(StartRow, StartColumn2 + 1).Value = "Vat"
                ws1.Cells(StartRow, StartColumn2 + 2).Value = "Net Sales (In. Vat)"
                ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 3, 2).Style = StyleTableHeaderLeft

                Dim idx As Integer = 1
                Dim DocNo As String
                Dim NetTotal As Double
                Dim VatTotal As Double
                Dim TotalAfterDisc As Double
                Dim CustomerNo As String
                Dim CustomerName As String
                Dim ItemCode As String
                Dim StockOnhand As Integer
                Dim NetQty As Integer
                Dim TransacType As String

                dtCustomer = New DataSet
                ' One row per document for this sales code and date range, now carrying
                ' TransacType as well.
                Call CustomerObj.Select_Customer_RPT(dtCustomer, SalesNo, FromDate, ToDate)

                ' Data rows start at row 7, as in the layout above.
                StartColumn1 = 7
                StartRow = StartColumn1
                For Each drCustomer As DataRow In dtCustomer.Tables("Customer").Rows

                    CustomerNo = CV.String(drCustomer!CustNo)
                    CustomerName = CV.String(drCustomer!CustName)
                    DocNo = CV.String(drCustomer!DocNo)
                    TotalAfterDisc = CV.Double(drCustomer!TotalAfterDisc)
                    VatTotal = CV.Double(drCustomer!VatTotal)
                    NetTotal = CV.Double(drCustomer!NetTotal)
                    TransacType = CV.String(drCustomer!TransacType)

                    ' Type "4" documents have their amounts negated. A 1,000 invoice and a 200
                    ' return therefore appear as 1,000 and -200, and the SUM row gives 800.
                    If TransacType.Equals("4") Then
                        TotalAfterDisc = TotalAfterDisc * (-1)
                        VatTotal = VatTotal * (-1)
                        NetTotal = NetTotal * (-1)
                    End If

                    ws1.Cells(StartRow, 0).Value = idx.ToString("##0")
                    ws1.Cells(StartRow, 1).Value = CustomerNo
                    ws1.Cells(StartRow, 2).Value = CustomerName
                    ws1.Cells(StartRow, 3).Value = DocNo

                    StartColumn2 = 4
                    For Each drStock As DataRow In dtStock.Tables("Item").Rows
                        ItemCode = CV.String(drStock!ItemCode)

                        ' Return quantities are negated the same way, so the SUMIF formulas below
                        ' can split returns from sales by sign.
                        If TransacType.Equals("4") Then
                            NetQty = TransacObj.Get_Return_Qty(DocNo, ItemCode, IncludeFreeQty)
                            NetQty = NetQty * (-1)
                        Else
                            ' IncludeFreeQty goes to both quantity calls, so the option affects
                            ' sales and returns alike.
                            NetQty = TransacObj.Get_Invoice_Qty(DocNo, ItemCode, IncludeFreeQty)
                        End If

                        ' Every item cell gets a number, including zeros.
                        ws1.Cells(StartRow, StartColumn2).Value = NetQty
                        StartColumn2 = StartColumn2 + 1
                        Application.DoEvents()
                    Next

                    ws1.Cells(StartRow, StartColumn2).Value = TotalAfterDisc
                    ws1.Cells(StartRow, StartColumn2 + 1).Value = VatTotal
                    ws1.Cells(StartRow, StartColumn2 + 2).Value = NetTotal

                    idx = idx + 1
                    StartRow = StartRow + 1

                    Application.DoEvents()

                Next

                ' Totals are written only when the sheet has at least one document row.
                If StartRow > StartColumn1 Then

                    ws1.Cells(StartRow, 3).Value = "Total Sell"
                    ws1.Cells(StartRow + 1, 3).Value = "Return"
                    ws1.Cells(StartRow + 2, 3).Value = "Balance(Sell-Return)"
                    ws1.Cells(StartRow + 3, 3).Value = "Stock on Van"

                    StartColumn2 = 4
                    For Each DrStock As DataRow In dtStock.Tables("Item").Rows
                        ItemCode = CV.String(DrStock!ItemCode)
                        ' Total Sell sums only the positive cells in the item column and Return
                        ' only the negative ones, so Balance, their sum, is the net quantity. Rows
                        ' of 10, 4 and -3 give 14, -3 and 11.
                        ws1.Cells(StartRow, StartColumn2).Formula = "=SUMIF(" & ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 1, StartRow - StartColumn1).ToString() & ", "">0"")"
                        ws1.Cells(StartRow + 1, StartColumn2).Formula = "=SUMIF(" & ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 1, StartRow - StartColumn1).ToString & ", ""<0"")"
                        ' Balance adds the two totals because Return is already negative.
                        ws1.Cells(StartRow + 2, StartColumn2).Formula = "=" & ws1.Cells.GetSubrangeRelative(StartRow, StartColumn2, 1, 1).ToString & "+" & ws1.Cells.GetSubrangeRelative(StartRow + 1, StartColumn2, 1, 1).ToString

                        ' Stock on van for this van and item goes in the fourth total row,
                        ' StartRow + 3, with one query per item per sheet.
                        StockOnhand = ProductObj.Get_StockOnhandQty(VanNo, ItemCode)
                        ws1.Cells(StartRow + 3, StartColumn2).Value = StockOnhand

                        StartColumn2 = StartColumn2 + 1
                        Application.DoEvents()
                    Next

                    ' Borders cover the data rows and the four total rows, as in the layout above.
                    ws1.Cells.GetSubrangeRelative(StartColumn1, 0, 4, StartRow + 4 - StartColumn1).Style = StyleTableData
                    ws1.Cells.GetSubrangeRelative(StartColumn1, 4, StartColumn2 - 4, StartRow + 4 - StartColumn1).Style = StyleTableTHB

                    ws1.Cells(StartRow, StartColumn2).Value = "Net Sales (Ex. Vat)"
                    ws1.Cells(StartRow, StartColumn2 + 1).Value = "Vat"
                    ws1.Cells(StartRow, StartColumn2 + 2).Value = "Net Sales (In. Vat)"
                    ws1.Cells(StartRow + 1, StartColumn2).Formula = "=SUM(" & ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 1, StartRow - StartColumn1).ToString & ")"
                    ws1.Cells(StartRow + 1, StartColumn2 + 1).Formula = "=SUM(" & ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2 + 1, 1, StartRow - StartColumn1).ToString & ")"
                    ws1.Cells(StartRow + 1, StartColumn2 + 2).Formula = "=SUM(" & ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2 + 2, 1, StartRow - StartColumn1).ToString & ")"
                    ws1.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 3, StartRow + 4 - StartColumn1).Style = StyleTableVatAmt

                    'For Sign
                    StartRow = StartRow + 6
                    ' Signature lines sit six rows below the first total row, two rows under the
                    ' Stock on Van row.
                    ws1.Cells(StartRow, 1).Value = "ลงชื่อพนักงานขาย________________________"
                    ws1.Cells(StartRow, 3).Value = "ลงชื่อผู้ตรวจสอบ_________________________"

                    ' Same width rule as the layout above: auto-fit for columns 1 to 3, 6
                    ' characters for item columns and 17 for amount columns.
                    For i As Integer = 1 To StartColumn2 + 2
                        If i >= 4 Then
                            If i >= StartColumn2 Then
                                ws1.Columns(i).Width = 256 * 17
                            Else
                                ws1.Columns(i).Width = 256 * 6
                            End If
                        Else
                            ws1.Columns(i).AutoFit()
                        End If
                        Application.DoEvents()
                    Next

                End If

                ' The progress bar moves once per finished sheet.
                Me.pgbWork.Value += 1
                Application.DoEvents()

            Next

            If (Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' This uses the same file name as the layout above, so either layout overwrites the
            ' other's last output.
            ef.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\" & "SalesAndStockOnVanReportByVan_SalesOrder_Item.xlsx")

            MessageAlert.Show_NoHeader(Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Process.Start(Application.StartupPath & "\REPORT_EXCEL\" & "SalesAndStockOnVanReportByVan_SalesOrder_Item.xlsx")

            Generate_Excel_Sales_Stock_NEW = True

        Catch ex As Exception
            Generate_Excel_Sales_Stock_NEW = False
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' One-day layout used for GB_Report. Each item gets two columns, sold quantity and exchange
    ''' quantity, under header rows for name, standard price and book stock on the van. Each
    ''' document row shows its time and fills a credit or cash amount, tax and total. The totals
    ''' block computes leftover stock, a difference against actual counts typed into the sheet, and
    ''' the money value of that difference.
    ''' </summary>
    Private Function Generate_Excel_Sales_Stock_NEW_Format() As Boolean

        Dim dtSales As New DataSet
        Dim dtStock As New DataSet
        Dim dtCustomer As New DataSet
        Dim FromDate, ToDate As String
        Dim StartRow As Integer = 0
        Dim StartColumn1 As Integer = 0
        Dim StartColumn2 As Integer = 0
        Dim StyleCompanyHeader, StyleTableHeaderLeft, StyleTableHeaderRight, StyleTableData, StyleTableTHB, StyleTableVatAmt, StyleTableTotalAmt, StyleTableQty As CellStyle
        Dim ef As ExcelFile
        Dim CellFillStyle As CellStyle

        Try
            ' Registers the GemBox license before this method creates its ExcelFile.
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
            ef = New ExcelFile
            ef.GroupMethodsAffectedCellsLimit = 200000
            ef.DefaultFontName = "Tahoma"
            ef.DefaultFontSize = 400

            StyleTableHeaderLeft = New CellStyle
            StyleTableHeaderLeft.Font.Weight = ExcelFont.BoldWeight
            StyleTableHeaderLeft.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableHeaderLeft.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableHeaderLeft.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableHeaderRight = New CellStyle
            StyleTableHeaderRight.Font.Weight = ExcelFont.BoldWeight
            StyleTableHeaderRight.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableHeaderRight.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableHeaderRight.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            StyleTableHeaderRight.Rotation = 90

            StyleTableData = New CellStyle
            StyleTableData.Font.Weight = ExcelFont.NormalWeight
            StyleTableData.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableTHB = New CellStyle
            StyleTableTHB.Font.Weight = ExcelFont.NormalWeight
            StyleTableTHB.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableTHB.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableTHB.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableVatAmt = New CellStyle
            StyleTableVatAmt.Font.Weight = ExcelFont.NormalWeight
            StyleTableVatAmt.NumberFormat = "#,##0.00"
            StyleTableVatAmt.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableVatAmt.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            ' Bold money style for the grand-total cells under the amount columns.
            StyleTableTotalAmt = New CellStyle
            StyleTableTotalAmt.Font.Weight = ExcelFont.BoldWeight
            StyleTableTotalAmt.NumberFormat = "#,##0.00"
            StyleTableTotalAmt.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableTotalAmt.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            StyleTableQty = New CellStyle
            StyleTableQty.Font.Weight = ExcelFont.NormalWeight
            StyleTableQty.HorizontalAlignment = HorizontalAlignmentStyle.Center
            StyleTableQty.VerticalAlignment = VerticalAlignmentStyle.Center
            StyleTableQty.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            ' Shaded style that marks every exchange column, setting it apart from the sold column
            ' beside it.
            CellFillStyle = New CellStyle()
            CellFillStyle.Font.Weight = ExcelFont.NormalWeight
            CellFillStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            CellFillStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            CellFillStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            ' Background Color ''
            CellFillStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.PeachPuff, Color.PeachPuff)

            FromDate = CV.StringDateEN(Me.dtFromDate.Value)
            ' ToDate is set to FromDate, so this layout covers one day and dtToDate is not read.
            ToDate = FromDate

            dtSales = New DataSet()
            ' As in the other layouts, _StringSalesNo decides the sheets.
            Call SalesObj.Select_Sales_RPT(dtSales, _StringSalesNo)

            'B- Start Create Sheet Stock By================='
            Dim SysConfObj As New SysConf()
            Dim ItemSortBy As String = SysConfObj.Get_SystemConfig_Value1("Item_Sort_By") '[From SysConfig]

            dtStock = New DataSet
            ' The first argument is the DaySalesReport_Item setting read in Load.
            Call ProductObj.Select_Product_RPT(dtStock, Use_DaySalesReport_Item, FromDate, ToDate) 'FILTER BY SALES, BRANCH and DATE: Use "dtSales" for loop data and "dtStock" for get item for header material 
            'E- Start Create Sheet Stock By================='


            Me.pgbWork.Maximum = dtSales.Tables("Sales").Rows.Count
            ' One progress step per sales row.
            Me.pgbWork.Value = 0

            Me.lblWork.Text = " Please wait..."
            Me.lblWork.Visible = True

            'For each sales
            For Each drSales As DataRow In dtSales.Tables("Sales").Rows

                Dim SalesNo As String = CV.String(drSales!SalesNo)
                Dim SalesName As String = CV.String(drSales!SalesName)
                Dim VanNo As String = CV.String(drSales!VanNo)

                'Create WorkSheet 
                Dim ws As ExcelWorksheet

                ' Each sheet is named after its sales code, as in the other layouts.
                ws = ef.Worksheets.Add(SalesNo)

                ws.PrintOptions.Portrait = False

                StartColumn1 = 0
                StartColumn2 = 0
                StartRow = StartColumn1

                ' Title in row 0. Row 1 holds the report date at column 0 and the print date at
                ' column 3.
                ws.Cells(0, StartColumn2).Value = " รายงานการขายประจำวัน (Sale Report)"
                ' In a .NET custom format "/" is replaced by the current culture's date separator.
                ws.Cells(1, StartColumn2).Value = " วันที่(Date) : " & dtFromDate.Value.ToString("dd/MM/yyyy")
                ws.Cells(1, StartColumn2 + 3).Value = " Print Date : " & CV.StringDDMMYYYY(LANRERO.CurrentDate) & " " & CV.StringTimeHHMM(Now, ":")

                Dim CellStyleTitle As New CellStyle()
                CellStyleTitle.Font.Weight = ExcelFont.BoldWeight
                ws.Cells(0, StartColumn2).Style = CellStyleTitle

                ' Row 4 names the sales code and the sales person above the table.
                ws.Cells(4, 0).Value = "เขตการขาย" & "  " & SalesNo & "  " & "พนักงานขาย" & "  " & SalesName

                ' Header rows are 5 to 7, and data starts at row 8.
                StartColumn1 = 5
                StartRow = StartColumn1
                StartColumn2 = 0

                ' Columns 0 to 3 each merge rows 5 to 7 below. Column 4 instead stacks three
                ' labels: the invoice heading, the standard price and the book stock.
                ws.Cells(StartRow, 0).Value = "ลำดับ"
                ws.Cells(StartRow, 1).Value = "รหัสร้าน(CustNo)"
                ws.Cells(StartRow, 2).Value = "ชื่อร้าน(Name)"
                ws.Cells(StartRow, 3).Value = "เวลา"
                ws.Cells(StartRow, 4).Value = "บิล(Invoice)"

                ws.Cells.GetSubrangeRelative(StartRow, 0, 1, 3).Merged = True
                ws.Cells.GetSubrangeRelative(StartRow, 1, 1, 3).Merged = True
                ws.Cells.GetSubrangeRelative(StartRow, 2, 1, 3).Merged = True
                ws.Cells.GetSubrangeRelative(StartRow, 3, 1, 3).Merged = True

                ' These column-4 labels head the price row (6) and the stock row (7) that the item
                ' loop fills.
                ws.Cells(StartRow + 1, 4).Value = "ราคาขาย (STD)"
                ws.Cells(StartRow + 2, 4).Value = "คงเหลือ (ตามบัญชี)"

                ' Applying column width
                ws.Columns(0).Width = 256 * 10
                ' Widths are in 1/256 of a character, so columns 0 to 4 are 10, 20, 40, 10 and 20
                ' characters wide.
                ws.Columns(1).Width = 256 * 20
                ws.Columns(2).Width = 256 * 40
                ws.Columns(3).Width = 256 * 10
                ws.Columns(4).Width = 256 * 20
                ' Item pairs start at column 5.
                StartColumn2 = 5

                ' For each item, the name goes in row 5, the price in row 6 and the stock in row
                ' 7, each merged across the item's two columns. StartColumn2 steps by 2, so with
                ' two items A uses columns 5 and 6, B uses 7 and 8, and StartColumn2 ends at 9.
                For Each drStock As DataRow In dtStock.Tables("Item").Rows ' select from product stock

                    ws.Cells(StartRow, StartColumn2).Value = CV.String(drStock!ItemDesc)
                    ' The price goes through CV.Double and then ToString, so the cell holds text,
                    ' not a number.
                    ws.Cells(StartRow + 1, StartColumn2).Value = CV.Double(drStock!UnitPrice).ToString("#,##0.00")
                    ' Book stock is read for this sheet's van, once per item.
                    ws.Cells(StartRow + 2, StartColumn2).Value = ProductObj.Get_StockOnhandQty(VanNo, CV.String(drStock!ItemCode))

                    ' Width 2 and height 1 merge each header value across the sold and exchange
                    ' columns of its item.
                    ws.Cells.GetSubrangeRelative(StartRow, StartColumn2, 2, 1).Merged = True
                    ws.Cells.GetSubrangeRelative(StartRow + 1, StartColumn2, 2, 1).Merged = True
                    ws.Cells.GetSubrangeRelative(StartRow + 2, StartColumn2, 2, 1).Merged = True

                    ' Both columns of the pair are 8 characters wide.
                    ws.Columns(StartColumn2).Width = 256 * 8
                    ws.Columns(StartColumn2 + 1).Width = 256 * 8
                    StartColumn2 = StartColumn2 + 2

                    Application.DoEvents()

                Next

                ' Row 5 is made tall so the rotated item names in it fit.
                ws.Rows(5).Height = 256 * 10
                ' Styles rows 5 to 7 from column 0 across StartColumn2 columns. The item name
                ' cells in row 5 then get the rotated style.
                ws.Cells.GetSubrangeRelative(StartColumn1, 0, StartColumn2, 3).Style = StyleTableHeaderLeft

                ws.Cells.GetSubrangeRelative(StartColumn1, 5, StartColumn2 - 5, 1).Style = StyleTableHeaderRight

                ' Four amount columns follow the last item pair. Like the left-hand columns, each
                ' merges down rows 5 to 7.
                ws.Cells(StartRow, StartColumn2).Value = "มูลค่าสินค้า (เงินเชื่อ)"
                ws.Cells(StartRow, StartColumn2 + 1).Value = "มูลค่าสินค้า (เงินสด)"
                ws.Cells(StartRow, StartColumn2 + 2).Value = "ภาษี"
                ws.Cells(StartRow, StartColumn2 + 3).Value = "รวมยอดขาย"

                ws.Cells.GetSubrangeRelative(StartRow, StartColumn2, 1, 3).Merged = True
                ws.Cells.GetSubrangeRelative(StartRow, StartColumn2 + 1, 1, 3).Merged = True
                ws.Cells.GetSubrangeRelative(StartRow, StartColumn2 + 2, 1, 3).Merged = True
                ws.Cells.GetSubrangeRelative(StartRow, StartColumn2 + 3, 1, 3).Merged = True

                ws.Columns(StartColumn2).Width = 256 * 20
                ws.Columns(StartColumn2 + 1).Width = 256 * 20
                ws.Columns(StartColumn2 + 2).Width = 256 * 20
                ws.Columns(StartColumn2 + 3).Width = 256 * 20

                ' Bold, centred, bordered style for the amount headings.
                ws.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 4, 2).Style = StyleTableHeaderLeft

                Dim idx As Integer = 1
                Dim DocNo As String
                Dim DocTime As String
                Dim NetTotal As Double
                Dim VatTotal As Double
                Dim TotalAfterDisc As Double
                Dim TransacType As String
                Dim DocStatus As String
                Dim CustomerNo As String
                Dim CustomerName As String
                Dim ItemCode As String
                Dim QtyAmt As Integer

                dtCustomer = New DataSet
                ' Because FromDate and ToDate are the same day, only that day's documents are
                ' listed.
                Call CustomerObj.Select_Customer_RPT(dtCustomer, SalesNo, FromDate, ToDate)

                ' Data rows begin at row 8. In the formulas below, StartColumn1 - 1 is stock row 7
                ' and StartColumn1 - 2 is price row 6.
                StartColumn1 = 8
                StartRow = StartColumn1

                ' One row per document, numbered even when the document is cancelled.
                For Each drCustomer As DataRow In dtCustomer.Tables("Customer").Rows

                    CustomerNo = CV.String(drCustomer!CustNo)
                    CustomerName = CV.String(drCustomer!CustName)
                    DocNo = CV.String(drCustomer!DocNo)
                    DocTime = CV.String(drCustomer!DocTime)
                    TotalAfterDisc = CV.Double(drCustomer!TotalAfterDisc)
                    VatTotal = CV.Double(drCustomer!VatTotal)
                    NetTotal = CV.Double(drCustomer!NetTotal)
                    ' The credit-or-cash choice comes from OrderType, which is held in TransacType
                    ' here.
                    TransacType = CV.String(drCustomer!OrderType)
                    ' DocStatus "C" (in any case) keeps the document's row with its number,
                    ' customer, time and document number, but leaves its quantity and amount cells
                    ' empty.
                    DocStatus = CV.String(drCustomer!DocStatus)

                    ws.Cells(StartRow, 0).Value = idx.ToString("##0")
                    ws.Cells(StartRow, 1).Value = CustomerNo
                    ws.Cells(StartRow, 2).Value = CustomerName
                    ws.Cells(StartRow, 3).Value = DocTime
                    ws.Cells(StartRow, 4).Value = DocNo

                    ' Item pairs restart at column 5 for every row.
                    StartColumn2 = 5

                    For Each drStock As DataRow In dtStock.Tables("Item").Rows
                        ' StartColumn2 still advances by 2 for a skipped document, so later
                        ' columns stay aligned.
                        If DocStatus.ToUpper() <> "C" Then

                            ItemCode = CV.String(drStock!ItemCode)
                            QtyAmt = TransacObj.Get_Invoice_Qty(DocNo, ItemCode) '(Qty - Free)

                            ' A zero quantity is written as an empty string, so the sheet shows a
                            ' blank instead of 0, and the SUM formulas skip those text cells.
                            If QtyAmt = 0 Then
                                ws.Cells(StartRow, StartColumn2).Value = ""
                            Else
                                ws.Cells(StartRow, StartColumn2).Value = QtyAmt
                            End If

                            'For เปลี่ยน คงเหลือ
                            QtyAmt = TransacObj.Get_Exchange_Qty(CustomerNo, FromDate, ToDate, ItemCode, False)

                            ' The exchange quantity is looked up by customer, item and the one-day
                            ' range rather than by document, so two documents for the same
                            ' customer on that day show the same exchange figure. Zero again
                            ' becomes a blank.
                            If QtyAmt = 0 Then
                                ws.Cells(StartRow, StartColumn2 + 1).Value = ""
                            Else
                                ws.Cells(StartRow, StartColumn2 + 1).Value = QtyAmt
                            End If

                        End If
                        StartColumn2 += 2
                        Application.DoEvents()
                    Next

                    ' Cancelled documents get no amounts, so they add nothing to the column sums.
                    If DocStatus.ToUpper() <> "C" Then

                        ' An OrderType ending in "CR" puts the pre-tax amount in the credit column
                        ' and blanks the cash column, and any other type does the reverse. A CR
                        ' document with 500 before tax, 35 tax and 535 total fills credit 500, tax
                        ' 35 and total 535; zero tax is shown as a blank.
                        If TransacType.EndsWith("CR") Then
                            ws.Cells(StartRow, StartColumn2).Value = TotalAfterDisc 'เงินเชื่อ
                            ws.Cells(StartRow, StartColumn2 + 1).Value = ""
                            If VatTotal = 0 Then
                                ws.Cells(StartRow, StartColumn2 + 2).Value = ""
                            Else
                                ws.Cells(StartRow, StartColumn2 + 2).Value = VatTotal
                            End If
                            ws.Cells(StartRow, StartColumn2 + 3).Value = NetTotal
                        Else
                            ws.Cells(StartRow, StartColumn2).Value = ""
                            ws.Cells(StartRow, StartColumn2 + 1).Value = TotalAfterDisc 'เงินสด
                            If VatTotal = 0 Then
                                ws.Cells(StartRow, StartColumn2 + 2).Value = ""
                            Else
                                ws.Cells(StartRow, StartColumn2 + 2).Value = VatTotal
                            End If
                            ws.Cells(StartRow, StartColumn2 + 3).Value = NetTotal
                        End If
                    End If

                    ' The row counter and the running number advance for every document, including
                    ' cancelled ones.
                    idx = idx + 1
                    StartRow = StartRow + 1

                    Application.DoEvents()

                Next

                ' Totals are written only when the sheet has at least one document row.
                If (StartRow - StartColumn1) > 0 Then

                    ' Five total rows follow the data, labelled in column 4.
                    ws.Cells(StartRow, 4).Value = "รวมของขาย/ของเสีย"
                    ws.Cells(StartRow + 1, 4).Value = "ของเหลือ"
                    ws.Cells(StartRow + 2, 4).Value = "เหลือ/เสีย(จริง)"
                    ws.Cells(StartRow + 3, 4).Value = "ผลต่าง"
                    ws.Cells(StartRow + 4, 4).Value = "เป็นเงิน"

                    ' Per item pair: the column totals, then leftover stock, two entry cells for
                    ' actual counts, the difference and its money value.
                    StartColumn2 = 5
                    For Each DrStock As DataRow In dtStock.Tables("Item").Rows

                        ItemCode = CV.String(DrStock!ItemCode)

                        ' Sums of the sold and exchange columns over the data rows. With data in
                        ' rows 8 to 12 the range starts at row 8 with a height of 5.
                        ws.Cells(StartRow, StartColumn2).Formula = "=SUM(" & ws.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 1, StartRow - StartColumn1).ToString() & ")"
                        ws.Cells(StartRow, StartColumn2 + 1).Formula = "=SUM(" & ws.Cells.GetSubrangeRelative(StartColumn1, StartColumn2 + 1, 1, StartRow - StartColumn1).ToString & ")"

                        ' Leftover is stock on van minus sold total minus exchange total. For
                        ' example, stock 50, sold 30 and exchange 5 gives 50 - 30 - 5 = 15.
                        ws.Cells(StartRow + 1, StartColumn2).Formula = "=" & ws.Cells.GetSubrangeRelative(StartColumn1 - 1, StartColumn2, 1, 1).ToString & "-" & ws.Cells.GetSubrangeRelative(StartRow, StartColumn2, 1, 1).ToString & "-" & ws.Cells.GetSubrangeRelative(StartRow, StartColumn2 + 1, 1, 1).ToString

                        ' Zero placeholders in the actual-count row: the left cell for actual
                        ' leftover and the right one for actual damage, both meant to be typed
                        ' over.
                        ws.Cells(StartRow + 2, StartColumn2).Value = 0
                        ws.Cells(StartRow + 2, StartColumn2 + 1).Value = 0

                        ' The difference is actual leftover + actual damage + sold total - book
                        ' stock. Stock 50, sold 30, actual leftover 18 and damage 0 give 18 + 0 +
                        ' 30 - 50 = -2.
                        ws.Cells(StartRow + 3, StartColumn2).Formula = "=" & ws.Cells.GetSubrangeRelative(StartRow + 2, StartColumn2, 1, 1).ToString & "+" & ws.Cells.GetSubrangeRelative(StartRow + 2, StartColumn2 + 1, 1, 1).ToString & "+" & ws.Cells.GetSubrangeRelative(StartRow, StartColumn2, 1, 1).ToString & "-" & ws.Cells.GetSubrangeRelative(StartColumn1 - 1, StartColumn2, 1, 1).ToString

                        ' The money value is the standard price from row 6 times that difference,
                        ' so a price of 12 and a difference of -2 give -24.
                        ws.Cells(StartRow + 4, StartColumn2).Formula = "=" & ws.Cells.GetSubrangeRelative(StartColumn1 - 2, StartColumn2, 1, 1).ToString & "*" & ws.Cells.GetSubrangeRelative(StartRow + 3, StartColumn2, 1, 1).ToString

                        ' Leftover, difference and money value each merge across the item's two
                        ' columns. The actual-count row stays split into its two entry cells.
                        ws.Cells.GetSubrangeRelative(StartRow + 1, StartColumn2, 2, 1).Merged = True
                        ws.Cells.GetSubrangeRelative(StartRow + 3, StartColumn2, 2, 1).Merged = True
                        ws.Cells.GetSubrangeRelative(StartRow + 4, StartColumn2, 2, 1).Merged = True

                        StartColumn2 = StartColumn2 + 2
                        Application.DoEvents()

                    Next

                    ' Plain borders for columns 0 to 4 from the first data row through the five
                    ' total rows, then the centred style for the item area.
                    ws.Cells.GetSubrangeRelative(StartColumn1, 0, 5, StartRow + 5 - StartColumn1).Style = StyleTableData
                    ws.Cells.GetSubrangeRelative(StartColumn1, 5, StartColumn2 - 4, StartRow + 5 - StartColumn1).Style = StyleTableTHB
                    ' The difference row gets the bold heading style across the table. Next, the
                    ' money row and the data cells of the amount block get the two-decimal format.
                    ws.Cells.GetSubrangeRelative(StartRow + 3, 4, StartColumn2, 1).Style = StyleTableHeaderLeft                    ' Use this style for Daily sales report

                    'Header Tottal Sales, Exchange, Balance
                    ws.Cells.GetSubrangeRelative(StartRow + 4, 5, StartColumn2 - 2, 1).Style = StyleTableVatAmt                    ' Use this style for Daily sales report
                    'Data Sumery
                    ws.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 4, StartRow - StartColumn1).Style = StyleTableVatAmt  ' Use this style for Daily sales report

                    ' Totals for the amount block: labels on the first total row and column sums
                    ' on the next.
                    ws.Cells(StartRow, StartColumn2).Value = "รวมเงินเชื่อ"
                    ws.Cells(StartRow, StartColumn2 + 1).Value = "รวมเงินสด"
                    ws.Cells(StartRow, StartColumn2 + 2).Value = "ภาษี"
                    ws.Cells(StartRow, StartColumn2 + 3).Value = "รวมยอดขาย"

                    ' Each sum covers only the data rows, so the label row is not included.
                    ws.Cells(StartRow + 1, StartColumn2).Formula = "=SUM(" & ws.Cells.GetSubrangeRelative(StartColumn1, StartColumn2, 1, StartRow - StartColumn1).ToString & ")"
                    ws.Cells(StartRow + 1, StartColumn2 + 1).Formula = "=SUM(" & ws.Cells.GetSubrangeRelative(StartColumn1, StartColumn2 + 1, 1, StartRow - StartColumn1).ToString & ")"
                    ws.Cells(StartRow + 1, StartColumn2 + 2).Formula = "=SUM(" & ws.Cells.GetSubrangeRelative(StartColumn1, StartColumn2 + 2, 1, StartRow - StartColumn1).ToString & ")"
                    ws.Cells(StartRow + 1, StartColumn2 + 3).Formula = "=SUM(" & ws.Cells.GetSubrangeRelative(StartColumn1, StartColumn2 + 3, 1, StartRow - StartColumn1).ToString & ")"

                    ' Row StartRow + 2 holds credit plus cash, merged over four columns and two
                    ' rows.
                    ws.Cells(StartRow + 2, StartColumn2).Formula = "=(" & ws.Cells.GetSubrangeRelative(StartRow + 1, StartColumn2, 1, 1).ToString & "+" & ws.Cells.GetSubrangeRelative(StartRow + 1, StartColumn2 + 1, 1, 1).ToString & ")"
                    ' Row StartRow + 4 sums the money row across every item column, so item values
                    ' of -24 and 6 give -18.
                    ws.Cells(StartRow + 4, StartColumn2).Formula = "=SUM(" & ws.Cells.GetSubrangeRelative(StartRow + 4, 5, StartColumn2 - 5, 1).ToString & ")"

                    ws.Cells.GetSubrangeRelative(StartRow + 2, StartColumn2, 4, 2).Merged = True
                    ws.Cells.GetSubrangeRelative(StartRow + 4, StartColumn2, 4, 1).Merged = True

                    ws.Cells.GetSubrangeRelative(StartRow, StartColumn2, 4, 1).Style = StyleTableHeaderLeft
                    ' Bold money style on the four total rows beneath the labels.
                    ws.Cells.GetSubrangeRelative(StartRow + 1, StartColumn2, 4, 4).Style = StyleTableTotalAmt

                    ' The shading is applied last so the earlier style assignments do not replace
                    ' it.
                    StartColumn2 = 5
                    For Each DrStock As DataRow In dtStock.Tables("Item").Rows
                        ' Shades each exchange column from the first data row through the
                        ' sold-total row, and also its actual-damage entry cell.
                        ws.Cells.GetSubrangeRelative(StartColumn1, StartColumn2 + 1, 1, StartRow - StartColumn1 + 1).Style = CellFillStyle     ' Use this style for Daily sales report
                        ws.Cells(StartRow + 2, StartColumn2 + 1).Style = CellFillStyle
                        StartColumn2 = StartColumn2 + 2
                        Application.DoEvents()
                    Next

                End If
                Me.pgbWork.Value += 1
                Application.DoEvents()

            Next


            If (Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' Saved under its own file name, separate from the other layouts' output, and
            ' overwritten on each run.
            ef.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\" & "SalesReportByStock.xlsx")
            ' This message is fixed English text, whereas the other layouts pass theirs through
            ' Get_Language.
            MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Process.Start(Application.StartupPath & "\REPORT_EXCEL\" & "SalesReportByStock.xlsx")

            Generate_Excel_Sales_Stock_NEW_Format = True

        Catch ex As Exception
            ' ChooseRpt_Excel is cleared on any failure, as in the other generators.
            Generate_Excel_Sales_Stock_NEW_Format = False
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Branch lookup. After OK the chosen code is read from _BrancCode; choosing a branch resets
    ''' every lower level to sALL and rebuilds their lists.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Try
            Dim frm As New frmLookupBranch_New
            ' Cleared before the dialog opens, so an OK that leaves it unset shows an empty label
            ' rather than a stale code.
            _BrancCode = ""
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                _LP_Branch_Chk = True
                Me.lbBranchCode.Text = _BrancCode
                ' Sends TAB to the active window, moving focus to the next control.
                Call SendKeys.Send("{TAB}")
                ' Lower levels go back to all, so no sales choice made under another branch
                ' survives the change.
                Me.lbGMgrCode.Text = sALL
                Me.lbMgr.Text = sALL
                Me.lbSup.Text = sALL
                Me.lbSalesCode.Text = sALL

                Call LoadGMShowShow()
                Call LoadMGRShow()
                Call LoadSupervisorShow()
                Call LoadSalesShow()
            End If
            ' The dialog is disposed whether or not OK was pressed.
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' General-manager lookup, following the same pattern. It resets manager, supervisor and sales
    ''' to sALL and rebuilds their lists, and the branch choice stays.
    ''' </summary>
    Private Sub btnSearchGM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Try
            Dim frm As New frmLookupGM_New
            _GMCode = ""
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The chosen code is read from _GMCode, which is cleared before the dialog opens.
                Me.lbGMgrCode.Text = _GMCode
                Call SendKeys.Send("{TAB}")

                Me.lbMgr.Text = sALL
                Me.lbSup.Text = sALL
                Me.lbSalesCode.Text = sALL

                Call LoadMGRShow()
                Call LoadSupervisorShow()
                Call LoadSalesShow()

            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchGM", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Manager lookup. It resets supervisor and sales to sALL and rebuilds those two lists.
    ''' </summary>
    Private Sub btnSearchMGR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Try
            Dim frm As New frmLookupMGR_New
            _MGRCode = ""
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.lbMgr.Text = _MGRCode
                Call SendKeys.Send("{TAB}")
                Me.lbSup.Text = sALL
                Me.lbSalesCode.Text = sALL

                Call LoadSupervisorShow()
                Call LoadSalesShow()

            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchMGR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Supervisor lookup resets only the sales level. Print_Report builds the all-sales list from
    ''' Lp_SupCode, so this list narrows the sheets while the sales label shows all.
    ''' </summary>
    Private Sub btnSearchSup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Try
            Dim frm As New frmLookupSup_New
            _SupCode = ""
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.lbSup.Text = _SupCode
                Call SendKeys.Send("{TAB}")
                Me.lbSalesCode.Text = sALL
                Call LoadSalesShow()
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchSup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sales lookup, the lowest level; it refreshes no other list.
    ''' </summary>
    Private Sub btnSearchSales_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchSales.Click
        Try
            Dim frm As New frmLookupSales_New
            _SalesCode = ""
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Once the label holds a specific code, Print_Report uses Lp_SalesCode instead of
                ' rebuilding the list from Lp_SupCode.
                _LP_SALES_Chk = True
                Me.lbSalesCode.Text = _SalesCode
                Call SendKeys.Send("{TAB}")
            End If
            frm.Dispose()
            frm.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchSales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
