Imports GemBox.Spreadsheet
Imports GemBox.Spreadsheet.Charts
Imports GemBox.Spreadsheet.CondFormatting
Imports GemBox.Spreadsheet.Drawing
''' <summary>
''' Builds the exchange reports and the transaction export workbooks with GemBox.Spreadsheet. All
''' members are Shared, and each method catches its own errors and shows them in a message box
''' instead of throwing.
''' </summary>
Public Class GBReport
    ''' <summary>
    ''' Reports are saved under REPORT_EXCEL beside the executable. The folder has to exist,
    ''' otherwise SaveXlsx throws and the error is only shown in a message box.
    ''' </summary>
    Private Shared Excel_Path As String = Application.StartupPath & "\REPORT_EXCEL"
    ''' <summary>
    ''' Applied through SetLicense at the start of every report and export, before any ExcelFile is
    ''' created.
    ''' </summary>
    Const ExcelLicense As String = "YOUR-LICENSE-KEY"
#Region "Report Exchange"
    ''' <summary>
    ''' One shared workbook for all report methods. Each call replaces it, so two reports must not
    ''' be built at the same time.
    ''' </summary>
    Shared myExcelFile As GemBox.Spreadsheet.ExcelFile
    ''' <summary>
    ''' One sheet grouped by shop type, then date, then item, with a subtotal per shop type and a
    ''' grand total; the file is then saved and opened. The _DPS arguments only appear in the title
    ''' block, with single quotes removed, while the other filters go to the queries.
    ''' </summary>
    Public Shared Function ExchangeReportByShopType_ByDate(ByVal iFromDate As String, ByVal iToDate As String, ByVal iBranchCode As String, ByVal iSales As String, ByVal iShopType As String, ByVal iBranhCode_DPS As String, ByVal iSales_DPS As String, ByVal iShopType_DPS As String, ByVal iAllItemsInShopType As Boolean) As Boolean
        ' The license is set before the first GemBox object of this method is created. Every
        ' report and export in this class starts with the same call, so the value of ExcelLicense
        ' applies to all of them.
        GemBox.Spreadsheet.SpreadsheetInfo.SetLicense(ExcelLicense)
        myExcelFile = New GemBox.Spreadsheet.ExcelFile
        Dim RTN As Boolean
        Dim CountOK As Integer = 0
        Dim Style As GemBox.Spreadsheet.CellStyle
        Dim StyleTotal As GemBox.Spreadsheet.CellStyle
        Dim StyleShopType As GemBox.Spreadsheet.CellStyle
        Dim Rpt As QuaveLin.GBReportGenerateData.Rpt_Exchange
        Dim dt As DataTable
        Dim dtDetail As DataTable
        Dim dtHeader As DataTable
        Dim Index As Integer = 1
        Dim drRow As DataRow
        Dim ShopTypeCode As String
        Dim ShopTypeDesc As String
        Dim TotalQty As Integer = 0
        Dim TotalAmount As Double = 0
        Dim GrandTotalQty As Integer = 0
        Dim GrandTotalAmount As Double = 0
        Dim cShopType As ShopType
        Dim DirectShipPromByItem1 As String
        Try
            ' Three styles are built once per call. Style is for bold captions and labels,
            ' StyleTotal for bold amounts with two decimals, and StyleShopType for the blue bold
            ' shop type headings.
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight
            StyleTotal = New GemBox.Spreadsheet.CellStyle
            StyleTotal.Font.Weight = ExcelFont.BoldWeight
            StyleTotal.NumberFormat = "#,##0.00"
            StyleShopType = New GemBox.Spreadsheet.CellStyle
            StyleShopType.Font.Weight = ExcelFont.BoldWeight
            StyleShopType.Font.Color = System.Drawing.Color.Blue
            cShopType = New ShopType
            Rpt = New GBReportGenerateData.Rpt_Exchange
            ' ExcelRows is the next row to write and only ever grows. Each title line, caption,
            ' data row and summary row advances it by one, so after the captions on row 7 the
            ' first shop type heading lands on row 8.
            Dim ExcelRows As Integer = 0
            Dim worksheet As ExcelWorksheet = myExcelFile.Worksheets.Add("Exchange")
            worksheet.PrintOptions.Portrait = False
            worksheet.Cells(0, 0).Value = " Exchange Report By Salesman / Shop Type (แสดงรายงานแยกยอดแต่ละวัน)"
            ' ExcelRows is still 0 here, so this bolds the title cell written just above.
            worksheet.Cells(ExcelRows, 0).Style = Style
            ExcelRows = ExcelRows + 1
            ' The date part comes from LANRERO.CurrentDate, and only the time part is taken from
            ' Now.
            worksheet.Cells(1, 0).Value = " Print Date : " & CV.StringDDMMYYYY(LANRERO.CurrentDate) & " " & CV.StringTimeHHMM(Now, ":")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMYYYY(iFromDate) & " - " & CV.StringDDMMYYYY(iToDate)
            ExcelRows = ExcelRows + 1
            ' Replace is called directly on the _DPS strings, so a Nothing argument raises a
            ' NullReferenceException. The Catch below turns it into a message box before any file
            ' is saved.
            worksheet.Cells(3, 0).Value = " Branch : " & iBranhCode_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(4, 0).Value = " Salesman : " & iSales_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(5, 0).Value = " Shop Type : " & iShopType_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            ' Row 6 stays blank, and the column captions go on row 7.
            ExcelRows = ExcelRows + 1
            GrandTotalQty = 0
            GrandTotalAmount = 0
            worksheet.Cells(ExcelRows, 0).Value = "Date"
            worksheet.Cells(ExcelRows, 1).Value = "Item Code"
            worksheet.Cells(ExcelRows, 2).Value = "Description"
            worksheet.Cells(ExcelRows, 3).Value = "Qty(รับเข้า)"
            worksheet.Cells(ExcelRows, 4).Value = "Amount"
            worksheet.Cells(ExcelRows, 0).Style = Style
            worksheet.Cells(ExcelRows, 1).Style = Style
            worksheet.Cells(ExcelRows, 2).Style = Style
            worksheet.Cells(ExcelRows, 3).Style = Style
            ' Only the Qty and Amount captions are right-aligned, so they sit over the numeric
            ' columns 3 and 4.
            worksheet.Cells(ExcelRows, 3).Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Right
            worksheet.Cells(ExcelRows, 4).Style = Style
            worksheet.Cells(ExcelRows, 4).Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Right
            ExcelRows = ExcelRows + 1
            ' Returns one row per shop type, and the loop reads its ShopTypeCode and
            ' DirectShipPromByItem1 columns by name. The raw filter arguments go to this query,
            ' not the _DPS display strings.
            dt = Rpt.GetExchanged_ShopType(iBranchCode, iSales, iFromDate, iToDate, iShopType)
            DirectShipPromByItem1 = ""
            For Each drRow In dt.Rows
                ' Shop type totals start from zero for every row of dt. GrandTotalQty and
                ' GrandTotalAmount are set to zero only before the loop, so they keep adding
                ' across all shop types.
                TotalQty = 0
                TotalAmount = 0
                ShopTypeCode = CV.String(drRow("ShopTypeCode"))
                ' Each shop type row brings its own DirectShipPromByItem1, which is passed with
                ' the shop type to the detail queries.
                DirectShipPromByItem1 = CV.String(drRow("DirectShipPromByItem1"))
                ' The description is looked up per shop type through GetShopTypeName rather than
                ' taken from the query row.
                ShopTypeDesc = cShopType.GetShopTypeName(ShopTypeCode)
                worksheet.Cells(ExcelRows, 0).Value = "Shop Type : " & ShopTypeCode & " - " & ShopTypeDesc
                worksheet.Cells(ExcelRows, 0).Style = StyleShopType
                ExcelRows = ExcelRows + 1
                ' Returns the dates that have data for this shop type in the range; each DocDate
                ' then drives one item query.
                dtDetail = Rpt.GetExchanged_ShopType_Groupby_Date(iBranchCode, iSales, iFromDate, iToDate, ShopTypeCode, DirectShipPromByItem1)
                For Each drDetail As DataRow In dtDetail.Rows
                    ' The date shares a row with the first item of that date. If a date has no
                    ' items the row is not advanced, so the next date overwrites it.
                    worksheet.Cells(ExcelRows, 0).Value = CV.StringDDMMYYYY(CStr(drDetail("DocDate")))
                    ' The item query gets a single DocDate instead of the range, plus the shop
                    ' type, this shop type's DirectShipPromByItem1 value and the all-items flag.
                    dtHeader = Rpt.GetExchanged_ShopType_Groupby_Date_Item(iBranchCode, iSales, CStr(drDetail("DocDate")), ShopTypeCode, DirectShipPromByItem1, iAllItemsInShopType)
                    For Each drHeader As DataRow In dtHeader.Rows
                        worksheet.Cells(ExcelRows, 1).Value = CV.String(drHeader("ItemCode"))
                        worksheet.Cells(ExcelRows, 2).Value = CV.String(drHeader("ItemDesc"))
                        ' Qty is written as an Integer and Amount as a Double, which is the same
                        ' split used for TotalQty and TotalAmount.
                        worksheet.Cells(ExcelRows, 3).Value = CV.Integer(drHeader("SumQty"))
                        worksheet.Cells(ExcelRows, 4).Value = CV.Double(drHeader("SumNetAmount"))
                        ' Number formats are set on each data cell: no decimals for Qty and two
                        ' for Amount. For example, 1234 shows as 1,234 and 1234.5 as 1,234.50.
                        worksheet.Cells(ExcelRows, 3).Style.NumberFormat = "#,##0"
                        worksheet.Cells(ExcelRows, 4).Style.NumberFormat = "#,##0.00"
                        ' SumQty and SumNetAmount are read again from the same row, so the
                        ' subtotal is the sum of exactly the values shown above it. Two items of 3
                        ' and 5 pieces worth 30.00 and 52.50 give a subtotal of 8 and 82.50.
                        TotalQty = TotalQty + CV.Integer(drHeader("SumQty"))
                        TotalAmount = TotalAmount + CV.Double(drHeader("SumNetAmount"))
                        ExcelRows = ExcelRows + 1
                    Next
                Next
                ' Written even when the shop type had no detail rows, showing zeros.
                worksheet.Cells(ExcelRows, 2).Value = "Summary of ShopType " & ShopTypeCode
                worksheet.Cells(ExcelRows, 3).Value = TotalQty
                worksheet.Cells(ExcelRows, 4).Value = TotalAmount
                worksheet.Cells(ExcelRows, 2).Style = Style
                ' StyleTotal carries the two-decimal format. The Qty total cell gets "#,##0" after
                ' the style is assigned, so it shows whole numbers while the Amount total keeps
                ' two decimals.
                worksheet.Cells(ExcelRows, 3).Style = StyleTotal
                worksheet.Cells(ExcelRows, 3).Style.NumberFormat = "#,##0"
                worksheet.Cells(ExcelRows, 4).Style = StyleTotal
                ExcelRows = ExcelRows + 1
                ' The shop type totals are added to the grand totals only after the subtotal row
                ' is written. Continuing the example, a second shop type of 4 pieces and 20.00
                ' makes the grand total 12 and 102.50.
                GrandTotalQty = GrandTotalQty + TotalQty
                GrandTotalAmount = GrandTotalAmount + TotalAmount
            Next
            ' A new bold style is assigned to Style for the grand total label. Cells styled
            ' earlier keep the style object they were given.
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight
            ' The grand total row comes directly after the last subtotal row. With no shop type
            ' rows in dt it lands on row 8, right under the captions, and shows zeros.
            worksheet.Cells(ExcelRows, 2).Value = "Summary of All ShopType "
            worksheet.Cells(ExcelRows, 3).Value = GrandTotalQty
            worksheet.Cells(ExcelRows, 4).Value = GrandTotalAmount
            worksheet.Cells(ExcelRows, 2).Style = Style
            worksheet.Cells(ExcelRows, 3).Style = StyleTotal
            worksheet.Cells(ExcelRows, 3).Style.NumberFormat = "#,##0"
            worksheet.Cells(ExcelRows, 4).Style = StyleTotal
            ExcelRows = ExcelRows + 1
            ' Columns 0, 1, 2 and 4 get explicit widths, with Description the widest. Column 3
            ' (Qty) keeps the default width.
            worksheet.Columns(0).Width = 3500
            worksheet.Columns(1).Width = 3500
            worksheet.Columns(2).Width = 10000
            worksheet.Columns(4).Width = 4000
            ' Index starts at 1 and is not changed in this method, so the file is always saved,
            ' even with no shop type rows.
            If Index > 0 Then
                ' The file name is the report title followed at once by a yyyyMMdd-HHmmss stamp
                ' from Now, with no separator after the closing parenthesis.
                Dim _File As String = Excel_Path + "\Exchange Report By Salesman Shop Type(Date)" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
                myExcelFile.SaveXlsx(_File)
                ' The success message is modal, so the user has to close it before Process.Start
                ' opens the file.
                MessageBox.Show("The report has been succesfully genetated.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Opens the file in its associated program. If that fails, the file is already
                ' saved but the Catch still shows an error.
                Process.Start(_File)
            Else
                MessageBox.Show("The item data are not found.", "Item", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            ' Errors from the queries, the cell writes, SaveXlsx and Process.Start all end up
            ' here, and the message caption names the by-date method.
            MessageBox.Show(ex.Message, "ExchangeReportByShopType_ByDate")
        End Try
    End Function
    ''' <summary>
    ''' Same layout as the by-date report, but items are summed over the whole date range, so column
    ''' 0 under "Date" stays empty on item rows.
    ''' </summary>
    Public Shared Function ExchangeReportByShopType_Summary(ByVal iFromDate As String, ByVal iToDate As String, ByVal iBranchCode As String, ByVal iSales As String, ByVal iShopType As String, ByVal iBranhCode_DPS As String, ByVal iSales_DPS As String, ByVal iShopType_DPS As String, ByVal iAllItemsInShopType As Boolean) As Boolean
        GemBox.Spreadsheet.SpreadsheetInfo.SetLicense(ExcelLicense)
        myExcelFile = New GemBox.Spreadsheet.ExcelFile
        Dim RTN As Boolean
        Dim CountOK As Integer = 0
        Dim Style As GemBox.Spreadsheet.CellStyle
        Dim StyleTotal As GemBox.Spreadsheet.CellStyle
        Dim StyleShopType As GemBox.Spreadsheet.CellStyle
        Dim Rpt As QuaveLin.GBReportGenerateData.Rpt_Exchange
        Dim dt As DataTable
        Dim dtDetail As DataTable
        Dim Index As Integer = 1
        Dim drRow As DataRow
        Dim ShopTypeCode As String
        Dim ShopTypeDesc As String
        Dim TotalQty As Integer = 0
        Dim TotalAmount As Double = 0
        Dim GrandTotalQty As Integer = 0
        Dim GrandTotalAmount As Double = 0
        Dim cShopType As ShopType
        Dim DirectShipPromByItem1 As String
        Try
            ' The styles, the ShopType instance and the Rpt_Exchange instance are set up exactly
            ' as in the by-date report.
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight
            StyleTotal = New GemBox.Spreadsheet.CellStyle
            StyleTotal.Font.Weight = ExcelFont.BoldWeight
            StyleTotal.NumberFormat = "#,##0.00"
            StyleShopType = New GemBox.Spreadsheet.CellStyle
            StyleShopType.Font.Weight = ExcelFont.BoldWeight
            StyleShopType.Font.Color = System.Drawing.Color.Blue
            cShopType = New ShopType
            Rpt = New GBReportGenerateData.Rpt_Exchange
            Dim ExcelRows As Integer = 0
            ' The sheet name, the five columns and the caption row 7 are the same as in the
            ' by-date report.
            Dim worksheet As ExcelWorksheet = myExcelFile.Worksheets.Add("Exchange")
            worksheet.PrintOptions.Portrait = False
            ' Only the Thai part of the title differs from the by-date report; it marks the
            ' figures as totalled over all days.
            worksheet.Cells(0, 0).Value = " Exchange Report By Salesman / Shop Type (แสดงรายงานรวมยอดทุกวัน)"
            worksheet.Cells(ExcelRows, 0).Style = Style
            ExcelRows = ExcelRows + 1
            worksheet.Cells(1, 0).Value = " Print Date : " & CV.StringDDMMYYYY(LANRERO.CurrentDate) & " " & CV.StringTimeHHMM(Now, ":")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMYYYY(iFromDate) & " - " & CV.StringDDMMYYYY(iToDate)
            ExcelRows = ExcelRows + 1
            worksheet.Cells(3, 0).Value = " Branch : " & iBranhCode_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(4, 0).Value = " Salesman : " & iSales_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(5, 0).Value = " Shop Type : " & iShopType_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            ExcelRows = ExcelRows + 1
            GrandTotalQty = 0
            GrandTotalAmount = 0
            worksheet.Cells(ExcelRows, 0).Value = "Date"
            worksheet.Cells(ExcelRows, 1).Value = "Item Code"
            worksheet.Cells(ExcelRows, 2).Value = "Description"
            worksheet.Cells(ExcelRows, 3).Value = "Qty(รับเข้า)"
            worksheet.Cells(ExcelRows, 4).Value = "Amount"
            worksheet.Cells(ExcelRows, 0).Style = Style
            worksheet.Cells(ExcelRows, 1).Style = Style
            worksheet.Cells(ExcelRows, 2).Style = Style
            worksheet.Cells(ExcelRows, 3).Style = Style
            worksheet.Cells(ExcelRows, 3).Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Right
            worksheet.Cells(ExcelRows, 4).Style = Style
            worksheet.Cells(ExcelRows, 4).Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Right
            ExcelRows = ExcelRows + 1
            ' This is the same shop type query with the same arguments as the by-date report, so
            ' both reports list the same shop type sections.
            dt = Rpt.GetExchanged_ShopType(iBranchCode, iSales, iFromDate, iToDate, iShopType)
            DirectShipPromByItem1 = ""
            For Each drRow In dt.Rows
                ' Shop type totals restart at zero here, and the grand totals take them in after
                ' each subtotal row.
                TotalQty = 0
                TotalAmount = 0
                ShopTypeCode = CV.String(drRow("ShopTypeCode"))
                DirectShipPromByItem1 = CV.String(drRow("DirectShipPromByItem1"))
                ShopTypeDesc = cShopType.GetShopTypeName(ShopTypeCode)
                worksheet.Cells(ExcelRows, 0).Value = "Shop Type : " & ShopTypeCode & " - " & ShopTypeDesc
                worksheet.Cells(ExcelRows, 0).Style = StyleShopType
                ExcelRows = ExcelRows + 1
                ' A single query per shop type returns items already summed over the whole range,
                ' so there is no per-date loop and each item gets one row.
                dtDetail = Rpt.GetExchanged_ShopType_Groupby_Item_Summary(iBranchCode, iSales, iFromDate, iToDate, ShopTypeCode, DirectShipPromByItem1, iAllItemsInShopType)
                For Each drDetail As DataRow In dtDetail.Rows
                    ' Writing starts at column 1, so column 0 of item rows stays empty because
                    ' there is no date to show.
                    worksheet.Cells(ExcelRows, 1).Value = CV.String(drDetail("ItemCode"))
                    worksheet.Cells(ExcelRows, 2).Value = CV.String(drDetail("ItemDesc"))
                    worksheet.Cells(ExcelRows, 3).Value = CV.Integer(drDetail("SumQty"))
                    worksheet.Cells(ExcelRows, 4).Value = CV.Double(drDetail("SumNetAmount"))
                    worksheet.Cells(ExcelRows, 3).Style.NumberFormat = "#,##0"
                    worksheet.Cells(ExcelRows, 4).Style.NumberFormat = "#,##0.00"
                    ' The subtotal is built from the same SumQty and SumNetAmount values just
                    ' written, so it matches the visible rows.
                    TotalQty = TotalQty + CV.Integer(drDetail("SumQty"))
                    TotalAmount = TotalAmount + CV.Double(drDetail("SumNetAmount"))
                    ExcelRows = ExcelRows + 1
                Next
                ' The subtotal row is written even when the shop type returns no items, so the
                ' heading is followed straight by a zero subtotal.
                worksheet.Cells(ExcelRows, 2).Value = "Summary of ShopType " & ShopTypeCode
                worksheet.Cells(ExcelRows, 3).Value = TotalQty
                worksheet.Cells(ExcelRows, 4).Value = TotalAmount
                worksheet.Cells(ExcelRows, 2).Style = Style
                worksheet.Cells(ExcelRows, 3).Style = StyleTotal
                worksheet.Cells(ExcelRows, 3).Style.NumberFormat = "#,##0"
                worksheet.Cells(ExcelRows, 4).Style = StyleTotal
                ExcelRows = ExcelRows + 1
                GrandTotalQty = GrandTotalQty + TotalQty
                GrandTotalAmount = GrandTotalAmount + TotalAmount
            Next
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight
            ' The grand total row sits directly under the last subtotal, and its Qty cell gets the
            ' whole-number format after StyleTotal is assigned.
            worksheet.Cells(ExcelRows, 2).Value = "Summary of All ShopType "
            worksheet.Cells(ExcelRows, 3).Value = GrandTotalQty
            worksheet.Cells(ExcelRows, 4).Value = GrandTotalAmount
            worksheet.Cells(ExcelRows, 2).Style = Style
            worksheet.Cells(ExcelRows, 3).Style = StyleTotal
            worksheet.Cells(ExcelRows, 3).Style.NumberFormat = "#,##0"
            worksheet.Cells(ExcelRows, 4).Style = StyleTotal
            ExcelRows = ExcelRows + 1
            worksheet.Columns(0).Width = 3500
            worksheet.Columns(1).Width = 3500
            worksheet.Columns(2).Width = 10000
            worksheet.Columns(4).Width = 4000
            ' Index starts at 1 and is not changed here either, so an empty result still produces
            ' a saved file.
            If Index > 0 Then
                ' The folder and stamp pattern match the by-date report, but "(Summary)" in the
                ' name lets both files sit side by side in REPORT_EXCEL.
                Dim _File As String = Excel_Path + "\Exchange Report By Salesman Shop Type(Summary)" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
                myExcelFile.SaveXlsx(_File)
                MessageBox.Show("The report has been succesfully genetated.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Process.Start(_File)
            Else
                MessageBox.Show("The item data are not found.", "Item", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "ExchangeReportByShopType_ByDate")
        End Try
    End Function
    ''' <summary>
    ''' Groups by salesman, then customer, then date and item, with subtotals per customer and per
    ''' salesman and a grand total. Index counts salesman rows, so with none the warning is shown
    ''' and nothing is saved.
    ''' </summary>
    Public Shared Function Exchange_Cust_ItemCode_ByDate(ByVal iIsFillterCustomer As Boolean, ByVal iFromDate As String, ByVal iToDate As String, ByVal iSales As String, _
                                         ByVal iShopType As String, ByVal iProvince As String, ByVal iAmphur As String, _
                                         ByVal iItemCode As String, ByVal iCustNo As String, ByVal iBranhCode_DPS As String, _
                                         ByVal iSales_DPS As String, ByVal iShopType_DPS As String) As Boolean
        GemBox.Spreadsheet.SpreadsheetInfo.SetLicense(ExcelLicense)
        myExcelFile = New GemBox.Spreadsheet.ExcelFile
        Dim iResult As Boolean
        Dim CountOK As Integer = 0
        Dim TotalRec As New DataTable
        Dim Style As GemBox.Spreadsheet.CellStyle
        Dim StyleTotal As GemBox.Spreadsheet.CellStyle
        Dim StyleHeader As GemBox.Spreadsheet.CellStyle
        Dim dtHead As DataTable
        Dim dtCust As DataTable
        Dim dtDetail As DataTable
        ' Index is declared without a value, so it starts at 0. It is raised once per salesman row
        ' and decides below whether anything is saved.
        Dim Index As Integer
        Dim strSalesNo As String
        Dim strSalesNoDesc As String
        Dim intCountDetail As Integer = 0
        Dim dblNetAmountDetail As Double = 0
        Dim intCountDetail_cust As Integer = 0
        Dim dblNetAmountDetail_cust As Double = 0
        Dim intCountDetail_GrandTotal As Integer = 0
        Dim dblNetAmountDetail_GrandTotal As Double = 0
        Dim cEmployee As Employee
        Dim dr_Order As DataRow
        Dim SumQtyOrder As Integer = 0
        Dim SumNetAmountOrder As Double = 0
        Dim cRpt As QuaveLin.GBReportGenerateData.Rpt_Exchange_byCustomer_ItemCode
        Dim drInfo As DataRow
        Dim dtOrder As DataTable
        Dim sDocDateTmp As String
        Try
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight
            StyleTotal = New GemBox.Spreadsheet.CellStyle
            StyleTotal.Font.Weight = ExcelFont.BoldWeight
            StyleTotal.NumberFormat = "#,##0.00"
            StyleHeader = New GemBox.Spreadsheet.CellStyle
            StyleHeader.Font.Weight = ExcelFont.BoldWeight
            StyleHeader.Font.Color = System.Drawing.Color.Blue
            ' Employee supplies the salesman names, and cRpt runs all four queries of this report.
            cEmployee = New Employee
            cRpt = New QuaveLin.GBReportGenerateData.Rpt_Exchange_byCustomer_ItemCode
            Dim ExcelRows As Integer = 0
            Dim worksheet As ExcelWorksheet = myExcelFile.Worksheets.Add("Exchange")
            worksheet.PrintOptions.Portrait = False
            ' The title cell is styled only after the filter lines are written; cell (0, 0) is the
            ' title either way.
            worksheet.Cells(0, 0).Value = " Exchange Report By Salesman /Customer / Item (แสดงรายงานแยกยอดแต่ละวัน)"
            ExcelRows = ExcelRows + 1
            worksheet.Cells(1, 0).Value = " Print Date : " & CV.StringDDMMYYYY(LANRERO.CurrentDate) & " " & CV.StringTimeHHMM(Now, ":")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMYYYY(iFromDate) & " - " & CV.StringDDMMYYYY(iToDate)
            ExcelRows = ExcelRows + 1
            worksheet.Cells(3, 0).Value = " Branch : " & iBranhCode_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(4, 0).Value = " Salesman : " & iSales_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(5, 0).Value = " Shop Type : " & iShopType_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            ExcelRows = ExcelRows + 1
            worksheet.Cells(0, 0).Style = Style
            ' Returns one row per salesman, filtered by salesman, date range and item code; only
            ' its SalesNo column is read.
            dtHead = cRpt.GetExchangeInTransaction(iSales, iFromDate, iToDate, iItemCode)
            For Each dr_Head As DataRow In dtHead.Rows
                ' Index is raised before anything else in the loop. One salesman row is therefore
                ' enough to make Index positive and have the file saved, even if that salesman has
                ' no customers.
                Index = Index + 1
                strSalesNo = CV.String(dr_Head("SalesNo"))
                strSalesNoDesc = cEmployee.Get_EmployeeName(strSalesNo)
                ' Salesman totals are reset here, while the grand totals run across all salesmen.
                intCountDetail = 0
                dblNetAmountDetail = 0
                ' Each salesman block starts with a blue heading row followed by its own caption
                ' row, so the captions repeat for every salesman.
                worksheet.Cells(ExcelRows, 0).Value = "Salsman : " & strSalesNo & " - " & strSalesNoDesc
                worksheet.Cells(ExcelRows, 0).Style = StyleHeader
                ExcelRows = ExcelRows + 1
                ' This layout has six columns: customer number, date, item code, description,
                ' quantity and amount, in columns 0 to 5.
                worksheet.Cells(ExcelRows, 0).Value = "Customer No"
                worksheet.Cells(ExcelRows, 1).Value = "Date"
                worksheet.Cells(ExcelRows, 2).Value = "Item Code"
                worksheet.Cells(ExcelRows, 3).Value = "Description"
                worksheet.Cells(ExcelRows, 4).Value = "Qty(รับเข้า)"
                worksheet.Cells(ExcelRows, 5).Value = "Amount"
                worksheet.Cells(ExcelRows, 1).Style = Style
                worksheet.Cells(ExcelRows, 2).Style = Style
                worksheet.Cells(ExcelRows, 3).Style = Style
                worksheet.Cells(ExcelRows, 4).Style = Style
                worksheet.Cells(ExcelRows, 4).Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Right
                worksheet.Cells(ExcelRows, 5).Style = Style
                worksheet.Cells(ExcelRows, 5).Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Right
                ExcelRows = ExcelRows + 1
                ' Customers are selected for this salesman with the shop type, province, amphur,
                ' date range, customer and item filters.
                dtCust = cRpt.GetCustomer_bySales(strSalesNo, iShopType, iProvince, iAmphur, iFromDate, iToDate, iCustNo, iItemCode)
                For Each dr_Cust As DataRow In dtCust.Rows
                    ' Customer totals restart at zero for each customer. They are added into the
                    ' salesman totals after that customer's subtotal row.
                    intCountDetail_cust = 0
                    dblNetAmountDetail_cust = 0
                    worksheet.Cells(ExcelRows, 0).Value = "Customer : " & CV.String(dr_Cust("CustNo")) & " - " & CV.String(dr_Cust("CustName"))
                    worksheet.Cells(ExcelRows, 0).Style = StyleHeader
                    ExcelRows = ExcelRows + 1
                    ' Reset per customer, so the first row of each customer always shows its date.
                    sDocDateTmp = ""
                    ' The customer number is passed as the raw field value, not through CV.String.
                    dtOrder = cRpt.GetSumQty_NetAmount(iFromDate, iToDate, strSalesNo, dr_Cust("CustNo"), iItemCode)
                    For Each dr_Qty As DataRow In dtOrder.Rows
                        ' SumQtyOrder is Integer, so the Double is rounded to a whole number,
                        ' halves to even (2.5 becomes 2).
                        SumQtyOrder = CV.Double(dr_Qty("SumQtyOrder"))
                        SumNetAmountOrder = CV.Double(dr_Qty("SumNetAmountOrder"))
                        ' Every item row repeats the customer number in column 0, below the
                        ' customer heading.
                        worksheet.Cells(ExcelRows, 0).Value = CV.String(dr_Cust("CustNo"))
                        ' A date is printed only on the first of consecutive rows with the same
                        ' date; following rows get a single space. Dates are written as returned,
                        ' without the DD/MM/YYYY conversion used in the title.
                        worksheet.Cells(ExcelRows, 1).Value = IIf(sDocDateTmp = CV.String(dr_Qty("DocDate")), " ", CV.String(dr_Qty("DocDate")))
                        sDocDateTmp = CV.String(dr_Qty("DocDate"))
                        worksheet.Cells(ExcelRows, 2).Value = CV.String(dr_Qty("ItemCode"))
                        worksheet.Cells(ExcelRows, 3).Value = CV.String(dr_Qty("ItemDesc"))
                        worksheet.Cells(ExcelRows, 4).Value = SumQtyOrder
                        worksheet.Cells(ExcelRows, 5).Value = SumNetAmountOrder
                        worksheet.Cells(ExcelRows, 4).Style.NumberFormat = "#,##0"
                        worksheet.Cells(ExcelRows, 5).Style.NumberFormat = "#,##0.00"
                        ' The customer total adds the rounded SumQtyOrder, so it matches the
                        ' Integer values shown in column 4 rather than the raw Double.
                        intCountDetail_cust = intCountDetail_cust + SumQtyOrder
                        dblNetAmountDetail_cust = dblNetAmountDetail_cust + SumNetAmountOrder
                        ExcelRows = ExcelRows + 1
                    Next
                    ' The customer subtotal is written even when the customer has no items. A
                    ' customer with rows of 2 and 3 pieces worth 20.00 and 31.50 shows 5 and
                    ' 51.50.
                    worksheet.Cells(ExcelRows, 3).Value = "Summary of Customer " & CV.String(dr_Cust("CustNo"))
                    worksheet.Cells(ExcelRows, 4).Value = intCountDetail_cust
                    worksheet.Cells(ExcelRows, 5).Value = dblNetAmountDetail_cust
                    worksheet.Cells(ExcelRows, 3).Style = Style
                    worksheet.Cells(ExcelRows, 4).Style = StyleTotal
                    worksheet.Cells(ExcelRows, 4).Style.NumberFormat = "#,##0"
                    worksheet.Cells(ExcelRows, 5).Style = StyleTotal
                    ' The salesman totals grow once per customer here. They go back to zero only
                    ' at the start of the next salesman.
                    intCountDetail = intCountDetail + intCountDetail_cust
                    dblNetAmountDetail = dblNetAmountDetail + dblNetAmountDetail_cust
                    ExcelRows = ExcelRows + 1
                Next
                ' The salesman subtotal row comes directly after the last customer subtotal of
                ' that salesman.
                worksheet.Cells(ExcelRows, 3).Value = "Summary of Salesman " & strSalesNo
                worksheet.Cells(ExcelRows, 4).Value = intCountDetail
                worksheet.Cells(ExcelRows, 5).Value = dblNetAmountDetail
                ' Style is replaced by a new bold style here, so the caption rows of the next
                ' salesman use the new object.
                Style = New GemBox.Spreadsheet.CellStyle
                Style.Font.Weight = ExcelFont.BoldWeight
                worksheet.Cells(ExcelRows, 3).Style = Style
                worksheet.Cells(ExcelRows, 4).Style = StyleTotal
                worksheet.Cells(ExcelRows, 4).Style.NumberFormat = "#,##0"
                worksheet.Cells(ExcelRows, 5).Style = StyleTotal
                ' The grand totals add whole salesman totals. Continuing the example, two salesmen
                ' with 5 and 7 pieces give 12.
                intCountDetail_GrandTotal = intCountDetail_GrandTotal + intCountDetail
                dblNetAmountDetail_GrandTotal = dblNetAmountDetail_GrandTotal + dblNetAmountDetail
                ExcelRows = ExcelRows + 1
            Next
            ' The grand total row follows the last salesman subtotal. With no salesman rows it is
            ' written on row 7, but the file is not saved.
            worksheet.Cells(ExcelRows, 3).Value = "Summary of All Salesman "
            worksheet.Cells(ExcelRows, 4).Value = intCountDetail_GrandTotal
            worksheet.Cells(ExcelRows, 5).Value = dblNetAmountDetail_GrandTotal
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight
            worksheet.Cells(ExcelRows, 3).Style = Style
            worksheet.Cells(ExcelRows, 4).Style = StyleTotal
            worksheet.Cells(ExcelRows, 4).Style.NumberFormat = "#,##0"
            worksheet.Cells(ExcelRows, 5).Style = StyleTotal
            ' Column 3 holds descriptions and is the widest; column 4 (Qty) keeps the default
            ' width.
            worksheet.Columns(0).Width = 3500
            worksheet.Columns(1).Width = 3500
            worksheet.Columns(2).Width = 3500
            worksheet.Columns(3).Width = 10000
            worksheet.Columns(5).Width = 4000
            ' Index counts salesman rows, so the file is saved only when the first query returned
            ' at least one row.
            If Index > 0 Then
                Dim _File As String = Excel_Path + "\Exchange Report By Salesman Customer Item(Date)" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
                myExcelFile.SaveXlsx(_File)
                MessageBox.Show("The report has been succesfully genetated.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Process.Start(_File)
            Else
                MessageBox.Show("The item data are not found.", "Item", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exchange_Cust_ItemCode")
        End Try
    End Function
    ''' <summary>
    ''' Like the by-date version, but with one row per item per customer, summed over the date range
    ''' by the Compute calls below. Index counts salesman rows, so with none nothing is saved.
    ''' </summary>
    Public Shared Function Exchange_Cust_ItemCode_Summary(ByVal iIsFillterCustomer As Boolean, ByVal iFromDate As String, ByVal iToDate As String, ByVal iSales As String, _
                                         ByVal iShopType As String, ByVal iProvince As String, ByVal iAmphur As String, _
                                         ByVal iItemCode As String, ByVal iCustNo As String, ByVal iBranhCode_DPS As String, _
                                         ByVal iSales_DPS As String, ByVal iShopType_DPS As String) As Boolean
        GemBox.Spreadsheet.SpreadsheetInfo.SetLicense(ExcelLicense)
        myExcelFile = New GemBox.Spreadsheet.ExcelFile
        Dim iResult As Boolean
        Dim CountOK As Integer = 0
        Dim TotalRec As New DataTable
        Dim Style As GemBox.Spreadsheet.CellStyle
        Dim StyleTotal As GemBox.Spreadsheet.CellStyle
        Dim StyleHeader As GemBox.Spreadsheet.CellStyle
        Dim dtHead As DataTable
        Dim dtCust As DataTable
        Dim dtDetail As DataTable
        ' As in the by-date version, Index starts at 0 and decides whether the file is saved.
        Dim Index As Integer
        Dim strSalesNo As String
        Dim strSalesNoDesc As String
        Dim intCountDetail As Integer = 0
        Dim dblNetAmountDetail As Double = 0
        Dim intCountDetail_cust As Integer = 0
        Dim dblNetAmountDetail_cust As Double = 0
        Dim intCountDetail_GrandTotal As Integer = 0
        Dim dblNetAmountDetail_GrandTotal As Double = 0
        Dim cEmployee As Employee
        Dim dr_Order As DataRow
        Dim SumQtyOrder As Integer = 0
        Dim SumNetAmountOrder As Double = 0
        Dim cRpt As QuaveLin.GBReportGenerateData.Rpt_Exchange_byCustomer_ItemCode
        Dim drInfo As DataRow
        Dim dtOrder As DataTable
        Try
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight
            StyleTotal = New GemBox.Spreadsheet.CellStyle
            StyleTotal.Font.Weight = ExcelFont.BoldWeight
            StyleTotal.NumberFormat = "#,##0.00"
            StyleHeader = New GemBox.Spreadsheet.CellStyle
            StyleHeader.Font.Weight = ExcelFont.BoldWeight
            StyleHeader.Font.Color = System.Drawing.Color.Blue
            cEmployee = New Employee
            cRpt = New QuaveLin.GBReportGenerateData.Rpt_Exchange_byCustomer_ItemCode
            Dim ExcelRows As Integer = 0
            Dim worksheet As ExcelWorksheet = myExcelFile.Worksheets.Add("Exchange")
            worksheet.PrintOptions.Portrait = False
            worksheet.Cells(0, 0).Value = " Exchange Report By Salesman / Customer / Item (แสดงรายงานรวมยอดทุกวัน)"
            ExcelRows = ExcelRows + 1
            worksheet.Cells(1, 0).Value = " Print Date : " & CV.StringDDMMYYYY(LANRERO.CurrentDate) & " " & CV.StringTimeHHMM(Now, ":")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(2, 0).Value = " From Date - To Date : " & CV.StringDDMMYYYY(iFromDate) & " - " & CV.StringDDMMYYYY(iToDate)
            ExcelRows = ExcelRows + 1
            worksheet.Cells(3, 0).Value = " Branch : " & iBranhCode_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(4, 0).Value = " Salesman : " & iSales_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            worksheet.Cells(5, 0).Value = " Shop Type : " & iShopType_DPS.Replace("'", "")
            ExcelRows = ExcelRows + 1
            ExcelRows = ExcelRows + 1
            worksheet.Cells(0, 0).Style = Style
            ' This is the same salesman query with the same filters as the by-date version.
            dtHead = cRpt.GetExchangeInTransaction(iSales, iFromDate, iToDate, iItemCode)
            For Each dr_Head As DataRow In dtHead.Rows
                Index = Index + 1
                strSalesNo = CV.String(dr_Head("SalesNo"))
                strSalesNoDesc = cEmployee.Get_EmployeeName(strSalesNo)
                intCountDetail = 0
                dblNetAmountDetail = 0
                worksheet.Cells(ExcelRows, 0).Value = "Salsman : " & strSalesNo & " - " & strSalesNoDesc
                worksheet.Cells(ExcelRows, 0).Style = StyleHeader
                ExcelRows = ExcelRows + 1
                ' This layout has only four columns: item code, description, quantity and amount,
                ' in columns 0 to 3. There is no customer or date column.
                worksheet.Cells(ExcelRows, 0).Value = "Item Code"
                worksheet.Cells(ExcelRows, 1).Value = "Description"
                worksheet.Cells(ExcelRows, 2).Value = "Qty(รับเข้า)"
                worksheet.Cells(ExcelRows, 3).Value = "Amount"
                worksheet.Cells(ExcelRows, 0).Style = Style
                worksheet.Cells(ExcelRows, 1).Style = Style
                worksheet.Cells(ExcelRows, 2).Style = Style
                worksheet.Cells(ExcelRows, 2).Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Right
                worksheet.Cells(ExcelRows, 3).Style = Style
                worksheet.Cells(ExcelRows, 3).Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Right
                ExcelRows = ExcelRows + 1
                ' This is the same customer query with the same filters as the by-date version.
                dtCust = cRpt.GetCustomer_bySales(strSalesNo, iShopType, iProvince, iAmphur, iFromDate, iToDate, iCustNo, iItemCode)
                For Each dr_Cust As DataRow In dtCust.Rows
                    intCountDetail_cust = 0
                    dblNetAmountDetail_cust = 0
                    worksheet.Cells(ExcelRows, 0).Value = "Customer : " & CV.String(dr_Cust("CustNo")) & " - " & CV.String(dr_Cust("CustName"))
                    worksheet.Cells(ExcelRows, 0).Style = StyleHeader
                    ExcelRows = ExcelRows + 1
                    ' Returns per-date rows for this customer, which the loop below merges per
                    ' item code.
                    dtOrder = cRpt.GetSumQty_NetAmount(iFromDate, iToDate, strSalesNo, dr_Cust("CustNo"), iItemCode)
                    For Each dr_Qty As DataRow In dtOrder.Rows
                        ' dtOrder has a row per date; only an item's first row is written, with the
                        ' total of every dtOrder row with the same item code.
                        If dtOrder.Select("itemCode = " & CSQ(CV.String(dr_Qty("ItemCode"))))(0) IsNot dr_Qty Then Continue For
                        ' The Select above and these Compute calls use the same filter text, so
                        ' they match the same rows. For dtOrder rows A 2 pieces 10.00, B 1 piece
                        ' 5.00 and A 3 pieces 15.00, A is written once with 5 and 25.00, the
                        ' second A row is skipped, and B is written with 1 and 5.00.
                        SumQtyOrder = CV.Double(dtOrder.Compute("SUM(SumQtyOrder)", "itemCode = " & CSQ(CV.String(dr_Qty("ItemCode")))))
                        SumNetAmountOrder = CV.Double(dtOrder.Compute("SUM(SumNetAmountOrder)", "itemCode = " & CSQ(CV.String(dr_Qty("ItemCode")))))
                        ' The description shown is the one on the first row for that item code.
                        worksheet.Cells(ExcelRows, 0).Value = CV.String(dr_Qty("ItemCode"))
                        worksheet.Cells(ExcelRows, 1).Value = CV.String(dr_Qty("ItemDesc"))
                        worksheet.Cells(ExcelRows, 2).Value = SumQtyOrder
                        worksheet.Cells(ExcelRows, 3).Value = SumNetAmountOrder
                        worksheet.Cells(ExcelRows, 2).Style.NumberFormat = "#,##0"
                        worksheet.Cells(ExcelRows, 3).Style.NumberFormat = "#,##0.00"
                        ' Customer totals add the merged item totals, so in the example above they
                        ' come to 6 and 30.00.
                        intCountDetail_cust = intCountDetail_cust + SumQtyOrder
                        dblNetAmountDetail_cust = dblNetAmountDetail_cust + SumNetAmountOrder
                        ExcelRows = ExcelRows + 1
                    Next
                    ' Summary labels move to column 1 in this layout, with the totals in columns 2
                    ' and 3.
                    worksheet.Cells(ExcelRows, 1).Value = "Summary of Customer " & CV.String(dr_Cust("CustNo"))
                    worksheet.Cells(ExcelRows, 2).Value = intCountDetail_cust
                    worksheet.Cells(ExcelRows, 3).Value = dblNetAmountDetail_cust
                    worksheet.Cells(ExcelRows, 1).Style = Style
                    worksheet.Cells(ExcelRows, 2).Style = StyleTotal
                    worksheet.Cells(ExcelRows, 2).Style.NumberFormat = "#,##0"
                    worksheet.Cells(ExcelRows, 3).Style = StyleTotal
                    intCountDetail = intCountDetail + intCountDetail_cust
                    dblNetAmountDetail = dblNetAmountDetail + dblNetAmountDetail_cust
                    ExcelRows = ExcelRows + 1
                Next
                worksheet.Cells(ExcelRows, 1).Value = "Summary of Salesman " & strSalesNo
                worksheet.Cells(ExcelRows, 2).Value = intCountDetail
                worksheet.Cells(ExcelRows, 3).Value = dblNetAmountDetail
                ' As in the by-date version, Style is replaced per salesman, and the next
                ' salesman's captions use the new object.
                Style = New GemBox.Spreadsheet.CellStyle
                Style.Font.Weight = ExcelFont.BoldWeight
                worksheet.Cells(ExcelRows, 1).Style = Style
                worksheet.Cells(ExcelRows, 2).Style = StyleTotal
                worksheet.Cells(ExcelRows, 2).Style.NumberFormat = "#,##0"
                worksheet.Cells(ExcelRows, 3).Style = StyleTotal
                intCountDetail_GrandTotal = intCountDetail_GrandTotal + intCountDetail
                dblNetAmountDetail_GrandTotal = dblNetAmountDetail_GrandTotal + dblNetAmountDetail
                ExcelRows = ExcelRows + 1
            Next
            ' The grand total row comes directly under the last salesman subtotal.
            worksheet.Cells(ExcelRows, 1).Value = "Summary of All Salesman "
            worksheet.Cells(ExcelRows, 2).Value = intCountDetail_GrandTotal
            worksheet.Cells(ExcelRows, 3).Value = dblNetAmountDetail_GrandTotal
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight
            worksheet.Cells(ExcelRows, 1).Style = Style
            worksheet.Cells(ExcelRows, 2).Style = StyleTotal
            worksheet.Cells(ExcelRows, 2).Style.NumberFormat = "#,##0"
            worksheet.Cells(ExcelRows, 3).Style = StyleTotal
            ' Description is in column 1 here, so that column is the widest; column 2 (Qty) keeps
            ' the default width.
            worksheet.Columns(0).Width = 3500
            worksheet.Columns(1).Width = 10000
            worksheet.Columns(3).Width = 4000
            ' As in the by-date version, no salesman rows means no file is saved.
            If Index > 0 Then
                Dim _File As String = Excel_Path + "\Exchange Report By Salesman Customer Item(Summary)" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
                myExcelFile.SaveXlsx(_File)
                MessageBox.Show("The report has been succesfully genetated.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Process.Start(_File)
            Else
                MessageBox.Show("The item data are not found.", "Item", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Exchange_Cust_ItemCode")
        End Try
    End Function
    ''' <summary>
    ''' Writes one TL_&lt;branch&gt;_&lt;timestamp&gt;.xlsx per branch that has pending documents,
    ''' then hands that branch's documents to Export_Document_byBranch. iFileTotal receives the
    ''' number of branches. iFile is increased once per file written and is not reset here, so it
    ''' keeps the caller's starting value.
    ''' </summary>
    Public Shared Function Sales_And_Return_Transaction(ByVal _Path As String, ByRef iProgress As ProgressBar, ByRef iFile As Integer, ByRef iFileTotal As Integer) As Boolean

        ' The license is set once for the whole run, and each branch then gets its own ExcelFile.
        GemBox.Spreadsheet.SpreadsheetInfo.SetLicense(ExcelLicense)

        ' SysConf supplies the VAT rate and VAT type that are read just below.
        Dim cSysConf As New SysConf
        Dim iResult As Boolean
        Dim ExcelRows As Integer = 0
        Dim ExcelCols As Integer = 0

        Dim Style As GemBox.Spreadsheet.CellStyle
        Dim StyleTotal As GemBox.Spreadsheet.CellStyle

        ' VAT rate and type are read once, before any branch, so every file in one run uses the
        ' same values.
        Dim VatRate As Double = cSysConf.GetVatRate
        Dim _VATTYPE As String = cSysConf.GetVatType
        ' One DataSet serves all queries. The Transac methods fill tables in it by name
        ' (Transac_Header_Branch_Grouping, Transac_Header_DocNo and Transac_Header_Detail), and
        ' the code reads them back by the same names.
        Dim ds As New DataSet

        Try
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight
            StyleTotal = New GemBox.Spreadsheet.CellStyle
            StyleTotal.Font.Weight = ExcelFont.BoldWeight
            StyleTotal.NumberFormat = "#,##0.00"
            Dim StyleHeader As New GemBox.Spreadsheet.CellStyle
            StyleHeader.Font.Weight = ExcelFont.BoldWeight
            StyleHeader.Font.Color = System.Drawing.Color.Blue
            Dim cTransac As New Transac

            ' The filter values are passed with their single quotes included. The same pair goes
            ' to Select_TransacHeader_DocNo_To_TL and Export_Document_byBranch.
            cTransac.Select_Transac_Header_To_TL_BranchGrouping(ds, "'3'", "'P'", True)
            ' Counts every branch, including ones whose document query then comes back empty, so
            ' iFile can end below iFileTotal.
            iFileTotal = ds.Tables("Transac_Header_Branch_Grouping").Rows.Count
            Dim _BrancCode As String = ""
            For Each dr As DataRow In ds.Tables("Transac_Header_Branch_Grouping").Rows
                ' The branch code becomes the sheet name and part of the file name. It is also the
                ' argument for the document query and for Export_Document_byBranch.
                _BrancCode = dr("BranchCode")
                Try
                    ' On the first branch the table does not exist yet, so ds.Tables returns
                    ' Nothing and Clear throws; the empty Catch absorbs that. On later branches,
                    ' clearing keeps the previous branch's documents out of this one.
                    ds.Tables("Transac_Header_DocNo").Clear()
                Catch ex As Exception
                End Try
                cTransac.Select_TransacHeader_DocNo_To_TL(ds, "'3'", "'P'", True, _BrancCode)
                ' A branch with no documents gets no file and no Export_Document_byBranch call,
                ' and iFile is not raised for it.
                If ds.Tables("Transac_Header_DocNo").Rows.Count > 0 Then
                    ' iFile is raised before the workbook is built. An exception later in this
                    ' branch therefore leaves it one higher than the number of saved files.
                    iFile = iFile + 1
                    ' Row and column counters restart for each new workbook.
                    ExcelRows = 0
                    ExcelCols = 0


                    ' A new workbook per branch, with its sheet named after the branch code.
                    myExcelFile = New GemBox.Spreadsheet.ExcelFile
                    Dim worksheet As ExcelWorksheet
                    worksheet = myExcelFile.Worksheets.Add(_BrancCode)
                    worksheet.PrintOptions.Portrait = False
                    'Header
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Doc Type"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Vendor"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "PO no."
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "RTV no."
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "RFC no."
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Site"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "VAT Branch number"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Invoice Date"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Invoice No."
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "PO Discount"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Total Amt. before VAT"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Taxable Amt."
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "VAT"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Total"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Line no."
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Style no."
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "UPC"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "SKU"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Qty Case"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Price Case"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Qty Unit"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Price Unit"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Multiplied Price"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "PO Item Discount"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Total Net"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "VAT Rate"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "VAT amount"
                    ExcelCols = ExcelCols + 1
                    worksheet.Cells(ExcelRows, ExcelCols).Value = "Total"
                    ' The arguments are first row, first column, last row, last column. With
                    ' ExcelRows at 0 this styles row 0, columns 0 to 27, which is the full caption
                    ' row.
                    worksheet.Cells.GetSubrangeAbsolute(ExcelRows, ExcelRows, 0, ExcelCols).Style = StyleHeader
                    ExcelRows = ExcelRows + 1

                    ' These four variables are reused for every document of the branch.
                    Dim _Type As String = ""
                    Dim _DocNo As String = ""
                    Dim _Line As Integer = 0
                    Dim _Remark As String = ""

                    ' The progress bar runs per branch. Its maximum is this branch's document
                    ' count, and it is set back to 0 after the file is saved.
                    iProgress.Maximum = ds.Tables("Transac_Header_DocNo").Rows.Count
                    ' For each document, the detail table is cleared, the document's lines are
                    ' loaded, and one row is written per line.
                    For Each drH As DataRow In ds.Tables("Transac_Header_DocNo").Rows
                        _DocNo = drH("DocNo")
                        ' The TransacType of the header row is passed with the document number to
                        ' the detail query.
                        _Type = drH("TransacType")
                        Try
                            ' Same pattern as for Transac_Header_DocNo: the first Clear finds no
                            ' table and its exception is ignored. Later calls empty the previous
                            ' document's lines.
                            ds.Tables("Transac_Header_Detail").Clear()
                        Catch ex As Exception

                        End Try
                        cTransac.Select_TransacHeader_Detail_To_TL(ds, _Type, True, _DocNo)
                        ' Line numbers restart at 1 for every document.
                        _Line = 1
                        For Each drD As DataRow In ds.Tables("Transac_Header_Detail").Rows
                            ' Each line starts again at column 0, and the counter then walks
                            ' through the 28 columns.
                            ExcelCols = 0
                            ' Doc Type and Vendor are fixed literals, written on every line.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = "INV"
                            ExcelCols = ExcelCols + 1
                            worksheet.Cells(ExcelRows, ExcelCols).Value = "10593"
                            ExcelCols = ExcelCols + 1
                            ' Only the first six characters of Note go into "PO no.", so
                            ' "ABC12345" becomes "ABC123".
                            If CV.String(drD("Note")).Length > 6 Then
                                _Remark = CV.String(drD("Note")).Substring(0, 6)
                            Else
                                _Remark = CV.String(drD("Note"))
                            End If
                            worksheet.Cells(ExcelRows, ExcelCols).Value = _Remark
                            ExcelCols = ExcelCols + 1
                            ' RTV no. and RFC no. are always left empty.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = ""
                            ExcelCols = ExcelCols + 1
                            worksheet.Cells(ExcelRows, ExcelCols).Value = ""
                            ExcelCols = ExcelCols + 1
                            ' Drops the first six characters of CustNo. A CustNo of exactly six
                            ' characters gives an empty Site, and a shorter one throws. That ends
                            ' the whole export in the outer Catch, so this branch and all later
                            ' ones are not written.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.String(drD("CustNo")).Substring(6)
                            ExcelCols = ExcelCols + 1
                            ' VAT Branch number is a fixed literal, written on every line.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = "00000"
                            ExcelCols = ExcelCols + 1
                            ' Date separators change from "/" to "-".
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.String(drD("DocDate")).Replace("/", "-")
                            ExcelCols = ExcelCols + 1
                            ' Invoice No. is the document number taken from the detail row.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.String(drD("DocNo"))
                            ExcelCols = ExcelCols + 1
                            ' PO Discount is the header discount, repeated on every line of the
                            ' document.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.Double(drD("HeaderDiscount"))
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            ' "Total Amt. before VAT" and "Taxable Amt." both take TotalAfterDisc,
                            ' and these document-level values are read from each detail row.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.Double(drD("TotalAfterDisc"))
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.Double(drD("TotalAfterDisc"))
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            ' VAT and Total in columns 12 and 13 are document-level values too,
                            ' repeated on each line.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.Double(drD("VatTotal"))
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.Double(drD("NetTotal"))
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            worksheet.Cells(ExcelRows, ExcelCols).Value = _Line
                            ExcelCols = ExcelCols + 1
                            ' Style no. is left empty.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = ""
                            ExcelCols = ExcelCols + 1
                            ' The barcode is used as UPC; an empty barcode falls back to the item
                            ' code.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = IIf(drD("ItemBarCode") = "", drD("ItemCode"), drD("ItemBarcode"))
                            ExcelCols = ExcelCols + 1
                            ' SKU, Qty Case and Price Case stay empty; quantity and price go only
                            ' to the unit columns.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = ""
                            ExcelCols = ExcelCols + 1
                            worksheet.Cells(ExcelRows, ExcelCols).Value = ""
                            ExcelCols = ExcelCols + 1
                            worksheet.Cells(ExcelRows, ExcelCols).Value = ""
                            ExcelCols = ExcelCols + 1
                            ' Qty Unit gets SumQty as a Double without rounding, while the price
                            ' call below rounds it with CInt. A SumQty of 2.5 shows as 2.5 here
                            ' but divides the VAT by 2.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.Double(drD("SumQty"))
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            ' CInt rounds SumQty to the nearest whole number, halves to even (2.5
                            ' becomes 2). A quantity of 0 reaches the division inside unchanged.
                            Dim TransacPrice As Double = GetPrice_For_Printting(CV.Double(drD("Price")), CV.Double(drD("SumVatAmount")), CInt(CV.Double(drD("SumQty"))), _VATTYPE)
                            worksheet.Cells(ExcelRows, ExcelCols).Value = TransacPrice
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            ' Multiplied Price is the line amount without VAT and before the line
                            ' discount. SumAmount 321 with VAT 21 gives 300 under "IV" and 321
                            ' under "EV".
                            Dim dblNetAmount As Double = GetNetAmount_For_Printting(CV.Double(drD("SumAmount")), CV.Double(drD("SumVatAmount")), _VATTYPE)
                            worksheet.Cells(ExcelRows, ExcelCols).Value = dblNetAmount
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            ' PO Item Discount is DetailDiscount as stored.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.Double(drD("DetailDiscount"))
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            ' The line discount comes off before VAT is removed. SumAmount 321,
                            ' DetailDiscount 10.7 and VAT 21 under "IV" give 321 - 10.7 - 21 =
                            ' 289.3.
                            Dim dblAmountNoVat As Double = CV.Double(drD("SumAmount")) - CV.Double(drD("DetailDiscount"))
                            dblAmountNoVat = GetNetAmount_For_Printting(dblAmountNoVat, CV.Double(drD("SumVatAmount")), _VATTYPE)

                            worksheet.Cells(ExcelRows, ExcelCols).Value = dblAmountNoVat
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            ' The configured rate, not a per-row rate, is written on every line.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = VatRate
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            ' VAT amount is the line's SumVatAmount, while the VAT column holds
                            ' the document total.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = CV.Double(drD("SumVatAmount"))
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal
                            ExcelCols = ExcelCols + 1
                            ' Adds the VAT back, so under "IV" the Total equals the amount after
                            ' line discount (289.3 + 21 = 310.3). Under "EV" it is the amount
                            ' after discount plus VAT.
                            worksheet.Cells(ExcelRows, ExcelCols).Value = dblAmountNoVat + CV.Double(drD("SumVatAmount"))
                            worksheet.Cells(ExcelRows, ExcelCols).Style = StyleTotal

                            _Line = _Line + 1
                            ExcelRows = ExcelRows + 1
                            ' DoEvents lets the form repaint during the loop. It also handles user
                            ' input, so the export can be started again while it runs unless the
                            ' caller blocks that.
                            Application.DoEvents()
                        Next
                        ' Leaves one blank row between documents.
                        ExcelRows = ExcelRows + 1
                        Application.DoEvents()
                        ' Each document advances the bar by one, so after the last document Value
                        ' equals Maximum. A ProgressBar throws if Value is set above Maximum.
                        iProgress.Value += 1
                    Next

                    ' Four columns are widened: RTV no., Invoice No., PO Discount and SKU.
                    worksheet.Columns(3).Width = 4000
                    worksheet.Columns(8).Width = 4000
                    worksheet.Columns(9).Width = 4000
                    worksheet.Columns(17).Width = 4000

                    ' The name carries the branch code and a timestamp to the second.
                    Dim _File As String = _Path + "\TL_" + _BrancCode & "_" & Now.ToString("yyyyMMdd_HHmmss") & ".xlsx"
                    ' A failed save throws into the outer Catch, which ends the loop, so later
                    ' branches are neither written nor exported.
                    myExcelFile.SaveXlsx(_File)

                    ' Runs only after SaveXlsx returns, so a branch whose file could not be
                    ' written is not passed on. The "'3'" and "'P'" arguments match the ones used
                    ' to select the documents, and the three calls must keep the same values.
                    cTransac.Export_Document_byBranch(_BrancCode, "'3'", "'P'")
                    ' The bar goes back to 0 for the next branch, whose document count becomes the
                    ' new Maximum.
                    iProgress.Value = 0
                    Application.DoEvents()
                End If
            Next
            ' True is returned only after every branch is handled. After the Catch the function
            ' ends without a Return, so the caller gets False.
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sales_And_Return_Transaction")
        End Try

    End Function
    ''' <summary>
    ''' Unit price for the export. For "IV", the row's VAT spread over the quantity is taken off:
    ''' price 107, VAT 21, qty 3 gives 107 - 7 = 100. "EV" returns the price as is, and any other
    ''' VATTYPE returns 0.
    ''' </summary>
    Public Shared Function GetPrice_For_Printting(dblPrice As Double, dblVat As Double, intQty As Integer, VATTYPE As String) As Double

        ' dblResult starts at 0, which is what any VATTYPE other than "IV" or "EV" returns.
        Dim dblResult As Double = 0
        Dim dblVatTmp As Double = 0
        Try
            ' The / operator works in Double, so intQty = 0 yields Infinity (or NaN when dblVat is
            ' 0) and the Catch is not reached.
            dblVatTmp = dblVat / intQty
            ' Under "IV" the price includes VAT, so the VAT share per unit is removed. Under "EV"
            ' the price is returned unchanged. Price 100 with VAT 7 and quantity 1 gives 93 under
            ' "IV" and 100 under "EV".
            If VATTYPE = "IV" Then
                dblResult = dblPrice - dblVatTmp
            ElseIf VATTYPE = "EV" Then

                dblResult = dblPrice
            End If
            Return dblResult
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetDisplayPrice")
            Return dblPrice
        End Try

    End Function
    ''' <summary>
    ''' Amount without VAT. "IV" subtracts the VAT (321 - 21 = 300), "EV" returns the amount
    ''' unchanged, and any other VATTYPE gives 0. The Catch returns the input unchanged.
    ''' </summary>
    Public Shared Function GetNetAmount_For_Printting(dblPrice As Double, dblVat As Double, VATTYPE As String) As Double

        ' dblResult stays at 0 for any other VATTYPE, including an empty one.
        Dim dblResult As Double = 0

        Try
            ' Under "IV" the amount includes VAT, so the VAT is subtracted. Under "EV" the amount
            ' is returned as is, so 321 with VAT 21 stays 321.
            If VATTYPE = "IV" Then
                dblResult = dblPrice - dblVat

            ElseIf VATTYPE = "EV" Then
                dblResult = dblPrice

            End If
            Return dblResult

        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetDisplayPrice")
            Return dblPrice
        End Try

    End Function
    ''' <summary>
    ''' Writes two workbooks for one branch and date range: a Header file with one row per
    ''' HeaderInfo row, and a Detail file with one row per item line. Each sheet has a caption row
    ''' and then a row of field codes, so data starts on row 2.
    ''' </summary>
    Public Shared Function Sales_And_Exchange_Transaction(ByVal _Path As String, ByRef iProgress As ProgressBar, ByVal xBranchCode As String, ByVal xQueryTripGroup As String, ByVal xFromDate As String, ByVal xToDate As String) As Boolean

        ' The license is set once for both workbooks built below.
        GemBox.Spreadsheet.SpreadsheetInfo.SetLicense(ExcelLicense)

        Dim cSysConf As New SysConf
        Dim iResult As Boolean

        ' The Header and Detail sheets keep their own row and column counters, because rows are
        ' written to both in the same loop.
        Dim ExcelRowsH As Integer = 0
        Dim ExcelColsH As Integer = 0
        Dim ExcelRowsD As Integer = 0
        Dim ExcelColsD As Integer = 0

        Dim VatRate As Double = cSysConf.GetVatRate
        Dim _VATTYPE As String = cSysConf.GetVatType

        Dim Style As GemBox.Spreadsheet.CellStyle
        Dim StyleTotal As GemBox.Spreadsheet.CellStyle

        ' The DataSet holds the Header, HeaderInfo and DetailInfo tables that the Transac calls
        ' fill and the code reads back by those names.
        Dim ds As New DataSet
        Try
            ' Here StyleTotal is right-aligned and not bold, and it is used for the amount cells
            ' of both files.
            StyleTotal = New GemBox.Spreadsheet.CellStyle
            ' Amounts in this export use four decimals, unlike the two used in the reports above.
            StyleTotal.NumberFormat = "#,##0.0000"
            StyleTotal.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Right

            ' Style is the bold style for the two caption rows of each sheet.
            Style = New GemBox.Spreadsheet.CellStyle
            Style.Font.Weight = ExcelFont.BoldWeight


            Dim cTransac As New Transac

            ' Only the branch code is quoted with CSQ here; xQueryTripGroup and the dates are
            ' passed as given.
            cTransac.Select_Customer_For_ExportGB(ds, CSQ(xBranchCode), xQueryTripGroup, xFromDate, xToDate)
            ' With no header rows the function leaves before any workbook is created or saved,
            ' without a message, returning True: there was nothing to export.
            If ds.Tables("Header").Rows.Count = 0 Then Return True
            ' The bar's range is the Header row count, so one step per Header row fills it
            ' exactly.
            iProgress.Maximum = ds.Tables("Header").Rows.Count
            iProgress.Minimum = 0
            iProgress.Value = 0

            Dim _CustNo As String
            Dim _DocNo As String
            Dim _DocDate As String
            Dim _DocNoTipHeader As String
            Dim _PONo As String
            Dim _TripTime As String
            Dim _TransacType As String

            ' Both workbooks are local, so this export neither uses nor replaces the shared
            ' myExcelFile.
            Dim ExcelFileH As GemBox.Spreadsheet.ExcelFile = New ExcelFile
            Dim worksheetH As ExcelWorksheet
            worksheetH = ExcelFileH.Worksheets.Add("Header")
            worksheetH.PrintOptions.Portrait = False
            ExcelRowsH = 0
            ExcelColsH = 0
            'header
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Cust Code"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Cust Name"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Branch"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Sales Name"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "INV No"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Date"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Time"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "TripGroup"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "PO No"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Total BD"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Discount"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Vat AD"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Total"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Lat"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "Long"
            ' ExcelRowsH is still 0 here, so this covers row 0, columns 0 to 14.
            worksheetH.Cells.GetSubrangeAbsolute(0, ExcelRowsH, 0, ExcelColsH).Style = Style
            ExcelRowsH = ExcelRowsH + 1

            ' Row 1 holds the field codes, one under each caption, starting again at column 0.
            ExcelColsH = 0
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "CUSCOD"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "BILNUM"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "DEPCOD"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "SLMCOD"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "SONUM"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "DOCDAT"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "PRNTIM"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "DLVBY"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "YOUREF"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "AMOUNT"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "DISCAMT"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "VATAMT"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "TOTAL"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "BILLTO"
            ExcelColsH = ExcelColsH + 1
            worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = "SHIPTO"
            ' Rows 0 to 1, columns 0 to 14, are made bold in one range, covering both captions and
            ' field codes.
            worksheetH.Cells.GetSubrangeAbsolute(0, ExcelRowsH, 0, ExcelColsH).Style = Style
            ExcelRowsH = ExcelRowsH + 1

            Dim ExcelFileD As GemBox.Spreadsheet.ExcelFile = New ExcelFile
            Dim worksheetD As ExcelWorksheet
            worksheetD = ExcelFileD.Worksheets.Add("Detail")
            worksheetD.PrintOptions.Portrait = False
            ExcelRowsD = 0
            ExcelColsD = 0

            'Detail
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "CustCode"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Branch Code"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Sales"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Sales Name"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "INV No."
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Date"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Time"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "PO No."
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Item Code"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "ลำดับ"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "ชื่อสินค้า"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Exchange"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Unit"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "หน่วยนับ"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Total"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Lat"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "Long"
            worksheetD.Cells.GetSubrangeAbsolute(0, ExcelRowsD, 0, ExcelColsD).Style = Style
            ExcelRowsD = ExcelRowsD + 1

            ' The second row of the Detail sheet holds the field codes, one under each caption.
            ExcelColsD = 0
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "PEOPLE"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "DEPCOD"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "SLMCOD"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "MLOTNUM"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "RDOCNUM"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "DOCDAT"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "PACKING"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "REFNUM"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "STKCOD"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "SEQNUM"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "STKDES"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "JOBCOD"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "TRNQTY"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "TUQCOD"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "TRNVAL"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "ACCNUMDR"
            ExcelColsD = ExcelColsD + 1
            worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = "ACCNUMCR"
            ' Rows 0 and 1 of the Detail sheet, columns 0 to 16, are made bold in one range.
            worksheetD.Cells.GetSubrangeAbsolute(0, ExcelRowsD, 0, ExcelColsD).Style = Style
            ExcelRowsD = ExcelRowsD + 1

            ' _DocInv is declared once before the loop and never reset inside it, so document
            ' numbers from earlier Header rows reach the lookups of later ones.
            Dim _DocInv As String = ""
            Dim _DocNoEx As String = ""
            Dim _DocTimeEx As String = ""

            ' Each Header row is one document of one customer on one date. Its HeaderInfo rows go
            ' to the Header sheet and its detail lines to the Detail sheet.
            For Each dr As DataRow In ds.Tables("Header").Rows
                _CustNo = CV.String(dr("CustNo"))
                _DocNo = CV.String(dr("DocNo"))
                _DocDate = CV.String(dr("DocDate"))
                ' The TransacType decides below how the exchange document and the exchanged
                ' quantity are found.
                _TransacType = CV.String(dr("TransacType"))

                Try
                    ' The first Clear finds no HeaderInfo table and the exception is ignored.
                    ' Later calls remove the previous document's rows before the next fill.
                    ds.Tables("HeaderInfo").Clear()
                Catch ex As Exception

                End Try
                ' Loads the header information of this document for the Header sheet.
                cTransac.Select_HeaderInfo_For_ExportGB(ds, _CustNo, _DocNo, _DocDate)

                ' _DocInv holds a comma-separated list of quoted document numbers. The trailing
                ' comma is dropped before the list is passed to Get_Ex_DocNo_For_ExportGB.
                If _DocInv.EndsWith(",") Then _DocInv = _DocInv.Substring(0, _DocInv.Length - 1)
                ' For type "6" the row's own document is the exchange document. Other types look
                ' one up by customer and date, passing the list in _DocInv.
                _DocNoEx = If(_TransacType.Equals("6"), _DocNo, cTransac.Get_Ex_DocNo_For_ExportGB(_CustNo, _DocDate, _DocInv))
                ' The time is looked up for whichever exchange document was chosen, and is later
                ' used on detail rows with zero quantity.
                _DocTimeEx = cTransac.Get_Ex_DocTime_For_ExportGB(_DocNoEx)

                If _DocNoEx.Equals("") Then
                    _DocInv += CSQ(_DocNoEx)
                    _DocInv += ","
                End If

                'ประกาศค่าไว้ เอาไว้ reset ค่าเก่าเวลาไม่เเสดง ตารางแรกจะมีเเค่บรรทัดเดียวไม่เหมือนตารางที่สอง

                For Each drH As DataRow In ds.Tables("HeaderInfo").Rows
                    ExcelColsH = 0
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.String(drH("CustNo"))
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.String(drH("CustName"))
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.String(drH("BranchCode"))
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.String(drH("SalesNo"))
                    ExcelColsH = ExcelColsH + 1
                    ' INV No and Date come from the outer Header row, not from drH.
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = _DocNo
                    ExcelColsH = ExcelColsH + 1
                    ' Slashes are removed from the date, so a value written as dd/MM/yyyy becomes
                    ' ddMMyyyy. The Detail file does the same.
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = _DocDate.Replace("/", "")
                    ExcelColsH = ExcelColsH + 1
                    ' Time, TripGroup and PO No come from drH; PO No is its Note field.
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.String(drH("DocTime"))
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.String(drH("TripGroup"))
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.String(drH("Note"))
                    ExcelColsH = ExcelColsH + 1
                    ' The four amounts use StyleTotal with four decimals, so 1234.5 shows as
                    ' 1,234.5000.
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.Double(drH("TotalBeforeDisc"))
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Style = StyleTotal
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.Double(drH("Discount"))
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Style = StyleTotal
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.Double(drH("VatTotal"))
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Style = StyleTotal
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.Double(drH("NetTotal"))
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Style = StyleTotal
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.String(drH("Latitude"))
                    ExcelColsH = ExcelColsH + 1
                    worksheetH.Cells(ExcelRowsH, ExcelColsH).Value = CV.String(drH("Longtitude"))
                    ' The Header sheet counter advances once per HeaderInfo row, independently of
                    ' the Detail sheet's counter.
                    ExcelRowsH = ExcelRowsH + 1

                    ' Declared inside the HeaderInfo loop, so SEQNUM numbering restarts at 1 for
                    ' every header row.
                    Dim _Line As Integer = 0
                    Dim _InvNo As String
                    Dim _DocTime As String
                    Dim _ItemCode As String
                    ' _Qty and _QtyItemExchange are Integers, while _Amount is a Double.
                    Dim _Qty As Integer
                    Dim _Amount As Double
                    Dim _QtyItemExchange As Integer

                    'Detail
                    Try
                        ' Same first-time Clear pattern for DetailInfo: the missing table's
                        ' exception is ignored, and later calls empty the previous rows.
                        ds.Tables("DetailInfo").Clear()
                    Catch ex As Exception

                    End Try

                    ' Detail rows are selected with the outer row's customer, document and date,
                    ' not with drH, so every HeaderInfo row would bring the same detail rows
                    ' again.
                    cTransac.Select_DetailInfo_For_ExportGB(ds, _CustNo, _DocNo, _DocDate)
                    For Each dr2 As DataRow In ds.Tables("DetailInfo").Rows
                        ' The invoice number and time are taken from each detail row, and are
                        ' replaced just below when the quantity is 0.
                        _InvNo = CV.String(dr2("DocNo"))
                        _DocTime = CV.String(dr2("DocTime"))
                        _ItemCode = CV.String(dr2("ItemCode"))
                        _Qty = CV.Integer(dr2("Qty"))
                        _Amount = CV.Double(dr2("Amount"))

                        ' Only transaction type "6" looks up an exchanged quantity, from its own
                        ' exchange document. All other types write 0 in the Exchange column.
                        If _TransacType.Equals("6") Then
                            ' Get_Ex_Qty is called once per detail line with that line's item
                            ' code; for type "6", _DocNoEx is the row's own document number.
                            _QtyItemExchange = cTransac.Get_Ex_Qty(_CustNo, _DocNoEx, _DocDate, _ItemCode)
                        Else
                            _QtyItemExchange = 0
                        End If

                        ' A row with zero quantity is written with no invoice number, the exchange
                        ' document's time and an amount of 0: an exchange row's own time, or for an
                        ' invoice the time of the exchange found for this customer and date.
                        If _Qty = 0 Then
                            _InvNo = ""
                            _DocTime = _DocTimeEx
                            _Amount = 0
                        End If
                        ' _Line is raised before it is written, so the first detail line of each
                        ' header row gets SEQNUM 1.
                        _Line += 1

                        ExcelColsD = 0
                        ' The customer number comes from the outer Header row, while branch,
                        ' salesman and salesman name come from drH.
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = _CustNo
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = CV.String(drH("BranchCode"))
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = CV.String(drH("SalesNo"))
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = CV.String(drH("SalesName"))
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = _InvNo
                        ExcelColsD = ExcelColsD + 1
                        ' The date is written the same way as on the Header sheet.
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = _DocDate.Replace("/", "")
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = _DocTime
                        ExcelColsD = ExcelColsD + 1
                        ' PO No. on the Detail sheet is the detail row's own Note, which need not
                        ' match the Note on the Header sheet.
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = CV.String(dr2("Note"))
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = _ItemCode
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = _Line
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = CV.String(dr2("ItemDesc"))
                        ExcelColsD = ExcelColsD + 1
                        ' Exchange holds the exchanged quantity, and Unit holds the transaction
                        ' quantity.
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = _QtyItemExchange
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = _Qty
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = CV.String(dr2("UnitCode"))
                        ExcelColsD = ExcelColsD + 1
                        ' _Amount is 0 for zero-quantity rows (set above) and otherwise the row's
                        ' Amount, shown with four decimals.
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = _Amount
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Style = StyleTotal
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = CV.String(dr2("Latitude"))
                        ExcelColsD = ExcelColsD + 1
                        worksheetD.Cells(ExcelRowsD, ExcelColsD).Value = CV.String(dr2("Longtitude"))

                        ' The Detail counter advances once per detail line.
                        ExcelRowsD = ExcelRowsD + 1
                        Application.DoEvents()

                    Next

                    Application.DoEvents()
                Next

                ' Advances one step per Header row, matching the maximum set before the loop.
                iProgress.Value += 1
                Application.DoEvents()
            Next

            ' Now is read once per file name, so the Header and Detail files can carry stamps one
            ' second apart. Both names start with the branch code.
            Dim _FileH As String = _Path & "\" & xBranchCode & "_GB_Header_" & Now.ToString("yyyyMMdd_HHmmss") & ".xlsx"
            ' The Header file is saved first. If that save throws, the Detail file is not written;
            ' if the Detail save throws, the Header file has already been written.
            ExcelFileH.SaveXlsx(_FileH)
            Dim _FileD As String = _Path & "\" & xBranchCode & "_GB_Detail_" & Now.ToString("yyyyMMdd_HHmmss") & ".xlsx"
            ExcelFileD.SaveXlsx(_FileD)
            ' This is reached only after both saves. An exception shows a message and ends the
            ' function without a Return, so the caller gets False.
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sales_And_Exchange_Transaction")
        End Try
    End Function
#End Region
End Class
