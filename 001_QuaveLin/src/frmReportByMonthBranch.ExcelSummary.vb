' Builds one landscape worksheet inside a GemBox ExcelFile that summarises each salesperson of a
' branch over a date range: net sales overall and per product category, shop counts, bill counts
' overall and per category, a shop-completeness ratio, and net quantity per product. Column
' positions are not fixed but computed left to right, so every block after the first category
' block shifts with the number of categories, and product columns sit at the far right. The header
' pass records two anchor columns (xCol_2, xCol_3) that the ratio formulas reuse. The header,
' data, style, total, average and format passes all walk the same column order over the same
' category and product DataSets, which is what keeps values, styles and formulas aligned.
Imports System.Drawing.Printing
Imports System.Management
Imports Newtonsoft.Json

Imports GemBox.Spreadsheet

Partial Public Class frmReportByMonthBranch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the sheet to excelFile and fills it. xBranchCode names the sheet and goes to the
    ''' salesman query. The date strings and xFromInvoice are passed unchanged to every rpt query.
    ''' Any exception stops the build part way, leaving the sheet partly filled, and is shown in a
    ''' message box rather than rethrown.
    ''' </summary>
    Private Function generate_Excel_Report_Summary(ByRef excelFile As ExcelFile, ByVal xBranchCode As String, ByVal xBranchName As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Boolean
        generate_Excel_Report_Summary = False
        Dim n As Integer
        Dim xRow, xCol As Short
        ' xCol_1 holds a row index despite its name: first the upper header row (5), later the
        ' first data row (7). xCol_2 and xCol_3 are the coverage-shop and completeness-count
        ' columns that the ratio formulas divide.
        Dim xCol_1, xCol_2, xCol_3 As Integer
        Dim ws As ExcelWorksheet
        Dim r As DataRow
        Dim rpt As New Report
        Try
            ' Large bold title style. GemBox measures font size in twentieths of a point, so 280
            ' is 14 pt.
            Dim sBold As New CellStyle
            With sBold
                .Font.Weight = ExcelFont.BoldWeight
                .Font.Size = 280
            End With

            ' Bold text with default font and size.
            Dim boldTextCellStyle As New CellStyle()
            boldTextCellStyle.Font.Weight = ExcelFont.BoldWeight

            Dim boldTextCenterTextCellStyle As New CellStyle()
            With boldTextCenterTextCellStyle
                .Font.Weight = ExcelFont.BoldWeight
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With


            Dim normalTextLeftTextCellStyle As New CellStyle()
            With normalTextLeftTextCellStyle
                .Font.Weight = ExcelFont.NormalWeight
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim normalTextCenterTextCellStyle As New CellStyle()
            With normalTextCenterTextCellStyle
                .Font.Weight = ExcelFont.NormalWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim normalTextRightTextCellStyle As New CellStyle()
            With normalTextRightTextCellStyle
                .Font.Weight = ExcelFont.NormalWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Header fills: blue for aggregate captions, yellow for per-category sub-captions, so
            ' the two category blocks stand out from the columns around them.
            Dim TopicCellStyle As New CellStyle()
            With TopicCellStyle
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim TopicCellStyleYellow As New CellStyle()
            With TopicCellStyleYellow
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim TopicCellStyleRight As New CellStyle()
            With TopicCellStyleRight
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim TopicCellStyleRightYellow As New CellStyle()
            With TopicCellStyleRightYellow
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With


            ' Data-cell fills that match the header colours: blue for aggregate columns such as
            ' net sales, visited shops and bill count, yellow for per-category columns.
            Dim NormalCellStyleRight As New CellStyle()
            With NormalCellStyleRight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim NormalCellStyleRightYellow As New CellStyle()
            With NormalCellStyleRightYellow
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Bold, unfilled, right-aligned style for the aggregate columns of the total and
            ' average rows that have no blue fill.
            Dim SummaryCellStyleRight As New CellStyle()
            With SummaryCellStyleRight
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim TopicCellStyle2 As New CellStyle()
            With TopicCellStyle2
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Categories and products are loaded once and reused by every pass. The number of
            ' category rows fixes the width of both category blocks.
            Dim ds_Category As New DataSet
            rpt.Select_Category(ds_Category)
            Dim ds_Products As New DataSet
            rpt.Select_Products(ds_Products)

            ws = excelFile.Worksheets.Add("Branch " & xBranchCode)
            xRow = 0
            xCol = 0

            ws.PrintOptions.Portrait = False ' landscape

            ' Write excel header.
            ws.Cells(0, 0).Value = lblCompany.Text
            ' Rows 0–2 and 4 hold the title block, and row 3 stays blank as a spacer. These rows
            ' are merged across the table only after the last column is known.
            ws.Cells(1, 0).Value = xBranchName
            ws.Cells(2, 0).Value = "ยอดขาย วันที่ : " & CV.StringDDMMMYYYY(xFromDate, " ") & " - " & CV.StringDDMMMYYYY(xToDate, " ")
            ws.Cells(4, 0).Value = "รายงานสรุปยอดขาย"

            ' n counts categories during the header pass. It is reset below and reused as the
            ' salesman count, so every merge that needs the category count must run before the
            ' data loop.
            n = 0
            xRow = 5
            xCol = 0
            xCol_1 = xRow
            ' Two header rows: row 5 holds group captions and row 6 holds sub-captions. Column 3
            ' heads the net-sales group. Its row-6 cell is the overall total, and the category
            ' names follow to its right.
            ws.Cells(xRow, xCol).Value = "ที่"
            ws.Cells(xRow, xCol + 1).Value = "Sales"
            ws.Cells(xRow, xCol + 2).Value = "ชื่อพนักงานขาย"
            ws.Cells(xRow, xCol + 3).Value = "ยอดขายรวม(IV)"
            ws.Cells(xRow + 1, xCol + 3).Value = "ยอดขายรวม"
            xCol = xCol + 4
            ' With three categories (n = 3) the names fill columns 4–6 and xCol ends at 7, the
            ' coverage-shop column.
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells(xRow + 1, xCol).Value = CV.String(r("CategoryName"))
                xCol = xCol + 1
                n = n + 1
                Application.DoEvents()
            Next
            ' Single-row captions for covered, visited and buying shops and for completeness sit
            ' at 4+n to 7+n. xCol_2 and xCol_3 keep the coverage and completeness columns, which
            ' are 7 and 10 when n = 3.
            ws.Cells(xRow, xCol).Value = "ร้านครอบคลุม"
            xCol_2 = xCol
            ws.Cells(xRow, xCol + 1).Value = "ร้านเยี่ยม"
            xCol = xCol + 1
            ws.Cells(xRow, xCol + 1).Value = "ร้านซื้อ"
            ws.Cells(xRow, xCol + 2).Value = "ความสมบูรณ์"
            xCol_3 = xCol + 2
            ' The bill-count group starts at 8+n, with overall bills in row 6 and the category
            ' names again from 9+n. The ratio caption closes the table at 9+2n, which is 15 when n
            ' = 3.
            ws.Cells(xRow, xCol + 3).Value = "จำนวนบิล"
            ws.Cells(xRow + 1, xCol + 3).Value = "บิลรวม"
            xCol = xCol + 4
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells(xRow + 1, xCol).Value = CV.String(r("CategoryName"))
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ws.Cells(xRow, xCol).Value = "ความสมบูรณ์ร้านค้า"

            ' Title rows are merged through column 9+2n, so they stop just before the product
            ' columns.
            ws.Cells.GetSubrangeAbsolute(0, 0, 0, xCol).Merged = True
            ws.Cells.GetSubrangeAbsolute(1, 0, 1, xCol).Merged = True
            ws.Cells.GetSubrangeAbsolute(2, 0, 2, xCol).Merged = True
            ws.Cells.GetSubrangeAbsolute(4, 0, 4, xCol).Merged = True

            ws.Cells(0, 0).Style = sBold
            ws.Cells(1, 0).Style = boldTextCellStyle
            ws.Cells(2, 0).Style = boldTextCellStyle
            ws.Cells(4, 0).Style = sBold


            xCol = 0
            ' Captions without a sub-caption are merged down across both header rows. The two
            ' group captions are merged across their span in row 5 only, because row 6 carries
            ' their sub-captions.
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xCol_1 + 1, xCol).Merged = True
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 1, xCol_1 + 1, xCol + 1).Merged = True
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 2, xCol_1 + 1, xCol + 2).Merged = True
            ' The span 3..3+n covers the total column plus n categories, e.g. columns 3–6 when n =
            ' 3.
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 3, xCol_1, xCol + 3 + n).Merged = True
            ' Recomputed from n because xCol was reset to 0 for the merges above.
            xCol = 4 + n
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xCol_1 + 1, xCol).Merged = True
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 1, xCol_1 + 1, xCol + 1).Merged = True
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 2, xCol_1 + 1, xCol + 2).Merged = True
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 3, xCol_1 + 1, xCol + 3).Merged = True
            xCol = xCol + 4
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xCol_1, xCol + n).Merged = True
            xCol = xCol + n + 1
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xCol_1 + 1, xCol).Merged = True

            xCol = 0
            ws.Cells(xCol_1, xCol).Style = TopicCellStyle
            ws.Cells(xCol_1, xCol + 1).Style = TopicCellStyle
            ws.Cells(xCol_1, xCol + 2).Style = TopicCellStyle
            ws.Cells(xCol_1, xCol + 3).Style = TopicCellStyle
            ws.Cells(xCol_1 + 1, xCol + 3).Style = TopicCellStyle

            xCol = xCol + 4
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells(xCol_1 + 1, xCol).Style = TopicCellStyleYellow
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ws.Cells(xCol_1, xCol).Style = TopicCellStyle
            ws.Cells(xCol_1, xCol + 1).Style = TopicCellStyle
            ws.Cells(xCol_1, xCol + 2).Style = TopicCellStyle
            ws.Cells(xCol_1, xCol + 3).Style = TopicCellStyle

            xCol = xCol + 4
            ws.Cells(xCol_1, xCol).Style = TopicCellStyle
            ws.Cells(xCol_1 + 1, xCol).Style = TopicCellStyle

            xCol = xCol + 1
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells(xCol_1 + 1, xCol).Style = TopicCellStyleYellow
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ws.Cells(xCol_1, xCol).Style = TopicCellStyle

            ' Product columns start at 10+2n, one past the ratio column. Each product gets a
            ' header column merged from row 0 through row 6 and rotated 90 degrees, so long names
            ' fit a narrow column.
            For Each r In ds_Products.Tables("Products").Rows
                ws.Cells(xRow, xCol + 1).Value = CV.String(r("ItemDesc"))
                ws.Cells.GetSubrangeAbsolute(0, xCol + 1, xRow + 1, xCol + 1).Merged = True
                ws.Cells(xRow, xCol + 1).Style.Rotation = 90
                xCol = xCol + 1
                Application.DoEvents()
            Next

            Dim dsData As New DataSet

            ' A new DataSet has no Salesman_Summary table yet, so the Clear throws and the empty
            ' Catch swallows it. The Finally makes the query run either way.
            Try
                dsData.Tables("Salesman_Summary").Clear()
            Catch ex As Exception
            Finally
                rpt.Select_Salesman_Summary_YYYYMM(dsData, xBranchCode, xFromDate, xToDate, xFromInvoice)
            End Try

            ' Data starts at row 7, directly below the two header rows. From here on, xCol_1 marks
            ' this first data row for the style and SUM ranges.
            xRow = 7
            xCol = 0
            xCol_1 = xRow

            ' From here on, n counts salesman rows, giving both the sequence number and the
            ' divisor of the average row.
            n = 0
            For Each r In dsData.Tables("Salesman_Summary").Rows
                xCol = 0
                n = n + 1
                ws.Cells(xRow, xCol).Value = n
                ws.Cells(xRow, xCol + 1).Value = CV.String(r("SalesNo"))
                ws.Cells(xRow, xCol + 2).Value = CV.String(r("SalesName"))

                ' Net sales is sales minus returns, e.g. 12,000 sold and 500 returned gives
                ' 11,500.
                ws.Cells(xRow, xCol + 3).Value = CV.Double(r("TotalSalesValue")) - CV.Double(r("TotalReturnValue"))

                xCol = xCol + 4
                For Each rItem As DataRow In ds_Category.Tables("Category").Rows
                    ' Per-category net sales takes two rpt queries per category. With bills and
                    ' products added, each salesman costs 3n+4+2p queries, e.g. 53 for 3
                    ' categories and 20 products. DoEvents keeps the form repainting during this.
                    ws.Cells(xRow, xCol).Value = rpt.Get_TotalSalesValue_YYYYMM(CV.String(r("SalesNo")), xFromDate, xToDate, xFromInvoice, CV.String(rItem("CategoryCode"))) - rpt.Get_TotalReturnValue_YYYYMM(CV.String(r("SalesNo")), xFromDate, xToDate, xFromInvoice, CV.String(rItem("CategoryCode")))
                    xCol = xCol + 1
                    Application.DoEvents()
                Next

                ' xCol is now 4+n, so these five cells land on the same columns as the header
                ' captions. Coverage and bill totals come from the summary row; visited, buying
                ' and completed shops come from rpt queries.
                ws.Cells(xRow, xCol).Value = CV.Integer(r("TotalCustomer"))
                ws.Cells(xRow, xCol + 1).Value = rpt.Get_TotalCustomerVisit_YYYYMM(CV.String(r("SalesNo")), xFromDate, xToDate, xFromInvoice)
                ws.Cells(xRow, xCol + 2).Value = rpt.Get_TotalCustomerInvoice_YYYYMM(CV.String(r("SalesNo")), xFromDate, xToDate, xFromInvoice)
                ws.Cells(xRow, xCol + 3).Value = rpt.Get_TotalSuccessful_YYYYMM(CV.String(r("SalesNo")), xFromDate, xToDate, xFromInvoice)
                ws.Cells(xRow, xCol + 4).Value = CV.Integer(r("TotalInvoice"))

                xCol = xCol + 5
                For Each rItem As DataRow In ds_Category.Tables("Category").Rows
                    ' Bill counts per category fill 9+n to 8+2n, below the second set of category
                    ' names.
                    ws.Cells(xRow, xCol).Value = rpt.Get_TotalInvoice_YYYYMM(CV.String(r("SalesNo")), xFromDate, xToDate, xFromInvoice, CV.String(rItem("CategoryCode")))
                    xCol = xCol + 1
                    Application.DoEvents()
                Next
                ' Completeness ratio is completed shops divided by coverage shops, with a zero
                ' coverage giving 0 instead of a division error. With n = 3, on row index 7, it
                ' reads column H over column K in Excel row 8. For example, 40 complete of 50
                ' covered gives 0.8, shown later as 80.00%.
                ws.Cells(xRow, xCol).Formula = "=IF(" & ws.Cells.GetSubrangeAbsolute(xRow, xCol_2, xRow, xCol_2).ToString & ">0,(" & ws.Cells.GetSubrangeAbsolute(xRow, xCol_3, xRow, xCol_3).ToString & "/" & ws.Cells.GetSubrangeAbsolute(xRow, xCol_2, xRow, xCol_2).ToString & "),0)"

                For Each rItemX As DataRow In ds_Products.Tables("Products").Rows
                    ' Net quantity is sold minus returned per product, written at xCol+1 because
                    ' xCol still points at the ratio column. These two calls take the item code
                    ' before xFromInvoice, unlike the other rpt calls.
                    ws.Cells(xRow, xCol + 1).Value = rpt.Get_TotalQuantity_YYYYMM(CV.String(r("SalesNo")), xFromDate, xToDate, CV.String(rItemX("ItemCode")), xFromInvoice) - rpt.Get_TotalQuantity_Return_YYYYMM(CV.String(r("SalesNo")), xFromDate, xToDate, CV.String(rItemX("ItemCode")), xFromInvoice)
                    ws.Cells(xRow, xCol + 1).Style.NumberFormat = "#,##0.0"
                    xCol = xCol + 1
                    Application.DoEvents()
                Next

                xRow = xRow + 1
                Application.DoEvents()
            Next

            ' Styles the data rows xCol_1 to xRow-1 column by column, in the same order as the
            ' data pass. Aggregate columns get blue, category columns yellow, and the rest plain
            ' right-aligned.
            xCol = 0
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xRow - 1, xCol).Style = normalTextCenterTextCellStyle
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 1, xRow - 1, xCol + 1).Style = normalTextLeftTextCellStyle
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 2, xRow - 1, xCol + 2).Style = normalTextLeftTextCellStyle
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 3, xRow - 1, xCol + 3).Style = NormalCellStyleRight
            xCol = xCol + 4
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xRow - 1, xCol).Style = NormalCellStyleRightYellow
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xRow - 1, xCol).Style = normalTextRightTextCellStyle
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 1, xRow - 1, xCol + 1).Style = NormalCellStyleRight
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 2, xRow - 1, xCol + 2).Style = normalTextRightTextCellStyle
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 3, xRow - 1, xCol + 3).Style = normalTextRightTextCellStyle

            xCol = xCol + 4
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xRow - 1, xCol).Style = NormalCellStyleRight
            xCol = xCol + 1
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xRow - 1, xCol).Style = NormalCellStyleRightYellow
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xRow - 1, xCol).Style = normalTextRightTextCellStyle

            xCol = xCol + 1
            For Each r2 As DataRow In ds_Products.Tables("Products").Rows
                ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xRow - 1, xCol).Style = normalTextRightTextCellStyle
                xCol = xCol + 1
                Application.DoEvents()
            Next

            '----------------------------------------- Total -----------------------------
            xCol = 0
            ' The total row sits directly below the last salesman row, and its label spans columns
            ' 1–2 after the merge below.
            ws.Cells(xRow, xCol + 1).Value = "รวม"
            ' Net-sales and per-category totals sum only the data rows, from row 7 to the last
            ' salesman row.
            ws.Cells(xRow, xCol + 3).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(xCol_1, xCol + 3, xRow - 1, xCol + 3).ToString & ")"
            xCol = xCol + 4
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells(xRow, xCol).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(xCol_1, xCol, xRow - 1, xCol).ToString & ")"
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ' These sums start at row index 6, the lower header row. In these columns that row
            ' holds merged header cells or category names, which Excel's SUM skips, so each result
            ' equals the data-row total.
            ws.Cells(xRow, xCol).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, xCol, xRow - 1, xCol).ToString & ")"
            ws.Cells(xRow, xCol + 1).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, xCol + 1, xRow - 1, xCol + 1).ToString & ")"
            ws.Cells(xRow, xCol + 2).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, xCol + 2, xRow - 1, xCol + 2).ToString & ")"
            ws.Cells(xRow, xCol + 3).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, xCol + 3, xRow - 1, xCol + 3).ToString & ")"
            ws.Cells(xRow, xCol + 4).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, xCol + 4, xRow - 1, xCol + 4).ToString & ")"
            xCol = xCol + 5
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells(xRow, xCol).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, xCol, xRow - 1, xCol).ToString & ")"
                xCol = xCol + 1
                Application.DoEvents()
            Next
            For Each r2 As DataRow In ds_Products.Tables("Products").Rows
                ws.Cells(xRow, xCol + 1).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, xCol + 1, xRow - 1, xCol + 1).ToString & ")"
                ' The style goes first and the number format after, because assigning a whole
                ' style would replace a format set earlier.
                ws.Cells(xRow, xCol + 1).Style = boldTextCenterTextCellStyle
                ws.Cells(xRow, xCol + 1).Style.NumberFormat = "#,##0.0"
                xCol = xCol + 1
                Application.DoEvents()
            Next
            xCol = 0
            ws.Cells.GetSubrangeAbsolute(xRow, 1, xRow, 2).Merged = True

            xRow = xRow + 1
            xCol = 0
            ws.Cells(xRow, xCol + 1).Value = "เฉลี่ยต่อ Sales"
            ' Each average divides the total above by n, written into the formula as a constant.
            ' For example, a 46,000 total over 4 salespeople shows 11,500. With no salesman rows,
            ' n is 0 and the formulas divide by zero.
            ws.Cells(xRow, xCol + 3).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol + 3, xRow - 1, xCol + 3).ToString & "/" & n.ToString & ")"
            xCol = xCol + 4
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells(xRow, xCol).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol, xRow - 1, xCol).ToString & "/" & n.ToString & ")"
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ws.Cells(xRow, xCol).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol, xRow - 1, xCol).ToString & "/" & n.ToString & ")"
            ws.Cells(xRow, xCol + 1).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol + 1, xRow - 1, xCol + 1).ToString & "/" & n.ToString & ")"
            ws.Cells(xRow, xCol + 2).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol + 2, xRow - 1, xCol + 2).ToString & "/" & n.ToString & ")"
            ws.Cells(xRow, xCol + 3).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol + 3, xRow - 1, xCol + 3).ToString & "/" & n.ToString & ")"
            ws.Cells(xRow, xCol + 4).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol + 4, xRow - 1, xCol + 4).ToString & "/" & n.ToString & ")"
            xCol = xCol + 5
            For Each r In ds_Category.Tables("Category").Rows
                ws.Cells(xRow, xCol).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol, xRow - 1, xCol).ToString & "/" & n.ToString & ")"
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ' The ratio is not averaged but recomputed from the totals row, as total completed
            ' over total coverage, e.g. 120 / 200 = 60%. Product columns get no average.
            ws.Cells(xRow, xCol).Formula = "=IF(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol_2, xRow - 1, xCol_2).ToString & ">0,(" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol_3, xRow - 1, xCol_3).ToString & "/" & ws.Cells.GetSubrangeAbsolute(xRow - 1, xCol_2, xRow - 1, xCol_2).ToString & "),0)"
            ws.Cells.GetSubrangeAbsolute(xRow, 1, xRow, 2).Merged = True
            ' Final format pass over the data rows plus the total and average rows. The last two
            ' rows (ii ≥ xRow-1) get bold summary styles and then number formats. Data rows keep
            ' the fills set above and only get number formats, which must come after any
            ' whole-style assignment.
            For ii As Integer = xCol_1 To xRow
                If ii >= xRow - 1 Then
                    xCol = 0
                    ws.Cells(ii, xCol + 1).Style = boldTextCenterTextCellStyle
                    ws.Cells(ii, xCol + 3).Style = TopicCellStyleRight
                    xCol = xCol + 4
                    For Each r In ds_Category.Tables("Category").Rows
                        ws.Cells(ii, xCol).Style = TopicCellStyleRightYellow
                        xCol = xCol + 1
                        Application.DoEvents()
                    Next
                    ws.Cells(ii, xCol).Style = SummaryCellStyleRight
                    ws.Cells(ii, xCol + 1).Style = TopicCellStyleRight
                    ws.Cells(ii, xCol + 2).Style = SummaryCellStyleRight
                    ws.Cells(ii, xCol + 3).Style = SummaryCellStyleRight
                    ws.Cells(ii, xCol + 4).Style = TopicCellStyleRight

                    xCol = xCol + 5
                    For Each r In ds_Category.Tables("Category").Rows
                        ws.Cells(ii, xCol).Style = TopicCellStyleRightYellow
                        xCol = xCol + 1
                        Application.DoEvents()
                    Next
                    ws.Cells(ii, xCol).Style = SummaryCellStyleRight

                    xCol = 0
                    ' Money columns show two decimals, counts show whole numbers, and the closing
                    ' ratio column shows a percentage.
                    ws.Cells(ii, xCol + 3).Style.NumberFormat = "#,##0.00"
                    xCol = xCol + 4
                    For Each r In ds_Category.Tables("Category").Rows
                        ws.Cells(ii, xCol).Style.NumberFormat = "#,##0.00"
                        xCol = xCol + 1
                        Application.DoEvents()
                    Next
                    ws.Cells(ii, xCol).Style.NumberFormat = "#,##0"
                    ws.Cells(ii, xCol + 1).Style.NumberFormat = "#,##0"
                    ws.Cells(ii, xCol + 2).Style.NumberFormat = "#,##0"
                    ws.Cells(ii, xCol + 3).Style.NumberFormat = "#,##0"
                    ws.Cells(ii, xCol + 4).Style.NumberFormat = "#,##0"
                    xCol = xCol + 5
                    For Each r In ds_Category.Tables("Category").Rows
                        ws.Cells(ii, xCol).Style.NumberFormat = "#,##0"
                        xCol = xCol + 1
                        Application.DoEvents()
                    Next
                    ws.Cells(ii, xCol).Style.NumberFormat = "#,##0.00%"
                Else
                    xCol = 0
                    ws.Cells(ii, xCol + 3).Style.NumberFormat = "#,##0.00"
                    xCol = xCol + 4
                    For Each r In ds_Category.Tables("Category").Rows
                        ws.Cells(ii, xCol).Style.NumberFormat = "#,##0.00"
                        xCol = xCol + 1
                        Application.DoEvents()
                    Next
                    ws.Cells(ii, xCol).Style.NumberFormat = "#,##0"
                    ws.Cells(ii, xCol + 1).Style.NumberFormat = "#,##0"
                    ws.Cells(ii, xCol + 2).Style.NumberFormat = "#,##0"
                    ws.Cells(ii, xCol + 3).Style.NumberFormat = "#,##0"
                    ws.Cells(ii, xCol + 4).Style.NumberFormat = "#,##0"
                    xCol = xCol + 5
                    For Each r In ds_Category.Tables("Category").Rows
                        ws.Cells(ii, xCol).Style.NumberFormat = "#,##0"
                        xCol = xCol + 1
                        Application.DoEvents()
                    Next
                    ' Data rows also format product quantities with one decimal. The summary rows
                    ' skip this because the product totals are formatted when written and the
                    ' average row has no product cells.
                    ws.Cells(ii, xCol).Style.NumberFormat = "#,##0.00%"
                    xCol = xCol + 1
                    For Each r2 As DataRow In ds_Products.Tables("Products").Rows
                        ws.Cells(ii, xCol).Style.NumberFormat = "#,##0.0"
                        xCol = xCol + 1
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next
            ' Footnotes start three rows below the average row. They explain the counts: save new
            ' customers first; a shop visited twice on one day counts once; repeat buyers count
            ' once; a shop is complete only with name, address, a 10-digit phone and a photo; the
            ' ratio is complete shops over covered shops.
            xRow = xRow + 3
            ws.Cells(xRow, 0).Value = "** ก่อนดูรายงานควรเซฟลูกค้า New เข้าระบบให้หมดก่อน (เพราะจะมีผลต่อการนับร้านค้าในรายงาน)"
            ws.Cells(xRow + 1, 0).Value = "** ร้านเยี่ยม จะนับตามเข้าจริง(ถ้าซ้ำในวันเดียวกัน จะนับแค่ 1)"
            ws.Cells(xRow + 2, 0).Value = "** ร้านซื้อ ถ้าซ้ำจะนับแค่ 1"
            ws.Cells(xRow + 3, 0).Value = "** ความสมบูรณ์ร้านค้า ต้องมีชื่อ, ที่อยู่, เบอร์โทร(10 digits) และรูปถ่าย ถึงจะนับเป็น 1 ร้านสมบูรณ์"
            ws.Cells(xRow + 4, 0).Value = "** ความสมบูรณ์ร้านค้า = (%ความสมบูรณ์ = จำนวนความสมบูรณ์ร้านค้า / จำนวนร้านค้าครอบคลุม x 100)"

            xCol = 0
            ' Widths are in 1/256 of a character, hence the × 256, so the name column is about 30
            ' characters wide.
            ws.Columns(xCol).Width = 5 * 256
            ws.Columns(xCol + 1).Width = 7 * 256
            ws.Columns(xCol + 2).Width = 30 * 256
            ws.Columns(xCol + 3).Width = 12 * 256
            xCol = xCol + 4
            For Each r In ds_Category.Tables("Category").Rows
                ws.Columns(xCol).Width = 12 * 256
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ws.Columns(xCol).Width = 12 * 256
            ws.Columns(xCol + 1).Width = 10 * 256
            ws.Columns(xCol + 2).Width = 10 * 256
            ws.Columns(xCol + 3).Width = 10 * 256
            ' Column 7+n, the completeness count, is hidden. The ratio formulas still read it, so
            ' it must stay in place.
            ws.Columns(xCol + 3).Hidden = True
            ws.Columns(xCol + 4).Width = 10 * 256
            xCol = xCol + 5
            For Each r In ds_Category.Tables("Category").Rows
                ws.Columns(xCol).Width = 10 * 256
                xCol = xCol + 1
                Application.DoEvents()
            Next
            ' The ratio column gets the widest width here, and product columns keep the default
            ' width.
            ws.Columns(xCol).Width = 20 * 256
        Catch ex As Exception
            ' The message box shows the exception text under a fixed caption, and the workbook
            ' keeps whatever was written before the failure.
            MessageBox.Show(ex.Message, "generate_Excel_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
