' Builds a multi-sheet Excel workbook of daily sales per salesman for one branch and date range
' with GemBox.Spreadsheet, then saves it under the application folder and opens it. The method
' loads the category list once and lets the summary routine fill the workbook first. It then adds
' one worksheet per transaction date returned by the Report class. Each date sheet has two name
' columns, three blocks of one column per category filled by per-salesman queries, three total
' columns built as Excel formulas, and TOTAL and AVG/VAN rows at the bottom. Every block, formula
' range, style and width is found only by counting columns in category-row order, so all loops
' must walk the same Category table in the same order.
Imports System.IO
Imports System.Drawing.Printing
Imports GemBox.Spreadsheet
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class frmReportByMonthBranch
    Inherits System.Windows.Forms.Form

#Region "FORMAT 2"

    ''' <summary>
    ''' Returns True only when the workbook was saved; any exception before or during saving leaves
    ''' the result False and shows a message box instead of propagating.
    ''' </summary>
    Private Function generate_Excel_Report_Format2(ByRef progress As ProgressBar, ByVal xBranchCode As String, ByVal xBranchName As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Boolean
        ' result is a class-level field, not a local. It is reset here so that every failure path,
        ' including the outer Catch, returns False.
        result = False
        Dim cls As New Report

        Try
            'สำหรับการใช้ Gembox Spreadsheet แบบฟรี
            SpreadsheetInfo.SetLicense("YOUR-LICENSE-KEY")

            ' One workbook collects the summary sheet and every per-date sheet, and it is saved
            ' once at the end.
            Dim workbook As New ExcelFile

            'ปรับ Max limit ของ Grouped cells ให้มากขึ้น รองรับข้อมูลและ sheet เยอะๆตอนยกเลิกการ grouped cells
            workbook.GroupMethodsAffectedCellsLimit = 200000

            workbook.DefaultFontName = "Tahoma"
            ' GemBox font sizes are in twentieths of a point, so 20 * 20 = 400 gives a 20-point
            ' default font; the title style below uses 14 * 20 = 280 for 14 points.
            workbook.DefaultFontSize = 20 * 20

            ' Bold 14-point style, applied to the company line and the report title line of each
            ' date sheet.
            Dim xTitle As New CellStyle
            With xTitle
                .Font.Weight = ExcelFont.BoldWeight
                .Font.Size = 14 * 20
            End With

            ' Plain bold style, used for the branch name and date lines under the title.
            Dim xValue1 As New CellStyle
            xValue1.Font.Weight = ExcelFont.BoldWeight

            Dim xValue2 As New CellStyle
            With xValue2
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            End With

            Dim xValue3 As New CellStyle
            With xValue3
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            End With

            ' Bold style for the first column of the TOTAL and AVG/VAN rows and for every value
            ' cell in those two rows.
            Dim xFontBold As New CellStyle
            xFontBold.Font.Weight = ExcelFont.BoldWeight

            ' Bold and left-aligned; it styles the second column of the TOTAL and AVG/VAN rows,
            ' which holds the salesman count on the TOTAL row.
            Dim xFontBoldCenter As New CellStyle
            With xFontBoldCenter
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Left
            End With

            ' Bold, light-blue fill and centred; this is the style given to the two header rows of
            ' each date sheet.
            Dim xFontBoldAlignRight As New CellStyle
            With xFontBoldAlignRight
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
            End With

            Dim xFontBoldCenter1 As New CellStyle
            With xFontBoldCenter1
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
            End With

            Dim xFontBoldCenter2 As New CellStyle
            With xFontBoldCenter2
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
            End With

            Dim xFontBoldCenter3 As New CellStyle
            With xFontBoldCenter3
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
            End With

            Dim xFontBoldAlignRight1 As New CellStyle
            With xFontBoldAlignRight1
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
            End With

            Dim xFont0 As New CellStyle
            With xFont0
                .Font.Weight = ExcelFont.NormalWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            End With

            Dim xFont00 As New CellStyle
            With xFont00
                .Font.Weight = ExcelFont.NormalWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            End With

            Dim xFont2 As New CellStyle
            With xFont2
                .Font.Weight = ExcelFont.NormalWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
            End With

            ' The category list drives the width of each of the three column blocks. If it is
            ' empty, each block has zero columns and the total columns start right after the two
            ' name columns.
            Dim ds_category As New DataSet
            cls.Select_Category(ds_category)

            Dim ds_product As New DataSet
            cls.Select_Products(ds_product)

            ' Called before any date sheet is added, so whatever it places in the workbook comes
            ' before the per-date sheets.
            generate_Excel_Report_Summary_Format2(workbook, xBranchCode, xBranchName, xFromDate, xToDate, xFromInvoice)

            Dim ds_date As New DataSet
            cls.Select_Transaction_Date(ds_date, xBranchCode, xFromDate, xToDate)
            ' The bar advances once per date sheet, so its maximum is the number of distinct
            ' transaction dates.
            progress.Maximum = ds_date.Tables("Transaction_Date").Rows.Count : progress.Value = 0
            For Each row As DataRow In ds_date.Tables("Transaction_Date").Rows
                Dim xDate As String = CV.String(row("DocDate"))
                ' Excel does not allow '/' in sheet names, so the date separators are replaced
                ' with '-'.
                Dim worksheet As ExcelWorksheet = workbook.Worksheets.Add(xDate.Replace("/", "-"))

                Dim xR As Short = 0
                Dim xC As Short = 0

                ' Sets landscape orientation for printing, since the sheet grows one column per
                ' category in each of three blocks.
                worksheet.PrintOptions.Portrait = False

                worksheet.Cells(0, 0).Value = lblCompany.Text
                worksheet.Cells(1, 0).Value = xBranchName
                worksheet.Cells(2, 0).Value = "ยอดขาย วันที่ : " & CV.StringDDMMMYYYY(xDate, " ")
                worksheet.Cells(4, 0).Value = "รายงานสรุปยอดขาย"

                ' Row 5 holds the block captions and row 6 holds the category names under them.
                ' Columns 0 and 1 are the salesman name and code.
                xR = 5 : xC = 0
                worksheet.Cells(xR, xC).Value = "ชื่อพนักงานขาย"
                worksheet.Cells(xR, xC + 1).Value = "Sales"
                xC = xC + 2

                worksheet.Cells(xR, xC).Value = "ยอดขาย"
                ' Start column of the first block, filled later by Get_TotalSalesValue; with three
                ' categories it covers columns 2 to 4.
                Dim xValue As Integer = xC
                For Each cate_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Cells(xR + 1, xC).Value = CV.String(cate_row("CategoryName"))
                    xC = xC + 1
                    Application.DoEvents()
                Next
                worksheet.Cells(xR, xC).Value = "บิลซื้อ"
                ' Start of the second block, filled by Get_TotalCustomerInvoice; with three
                ' categories, columns 5 to 7.
                Dim xValueBill As Integer = xC
                For Each cate_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Cells(xR + 1, xC).Value = CV.String(cate_row("CategoryName"))
                    xC = xC + 1
                    Application.DoEvents()
                Next
                worksheet.Cells(xR, xC).Value = "ยอดแพ็ค"
                ' Start of the third block, filled by Get_TotalQuantity; with three categories,
                ' columns 8 to 10. After this loop xC is 11, the first of the three total columns.
                Dim xValuePack As Integer = xC
                For Each cate_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Cells(xR + 1, xC).Value = CV.String(cate_row("CategoryName"))
                    xC = xC + 1
                    Application.DoEvents()
                Next

                ' The three total columns sit at xC, xC + 1 and xC + 2. Every later total formula,
                ' style and width uses these same offsets.
                worksheet.Cells(xR, xC).Value = "ยอดขายรวม"
                worksheet.Cells(xR, xC + 1).Value = "บิลซื้อรวม"
                worksheet.Cells(xR, xC + 2).Value = "ยอดขาย / บิล"

                ' The title lines are merged from column 0 to xC, which is the first total column.
                ' With three categories that is columns 0 to 11.
                worksheet.Cells.GetSubrangeAbsolute(0, 0, 0, xC).Merged = True
                worksheet.Cells.GetSubrangeAbsolute(1, 0, 1, xC).Merged = True
                worksheet.Cells.GetSubrangeAbsolute(2, 0, 2, xC).Merged = True
                worksheet.Cells.GetSubrangeAbsolute(4, 0, 4, xC).Merged = True

                worksheet.Cells(0, 0).Style = xTitle
                worksheet.Cells(1, 0).Style = xValue1
                worksheet.Cells(2, 0).Style = xValue1
                worksheet.Cells(4, 0).Style = xTitle

                ' xValueBill - xValue equals the number of categories, so the block captions are
                ' merged only when a block is wider than one column. Example with three
                ' categories: row 5 columns 2-4, 5-7 and 8-10.
                If xValueBill - xValue > 1 Then
                    worksheet.Cells.GetSubrangeAbsolute(xR, xValue, xR, xValueBill - 1).Merged = True
                    worksheet.Cells.GetSubrangeAbsolute(xR, xValueBill, xR, xValuePack - 1).Merged = True
                    worksheet.Cells.GetSubrangeAbsolute(xR, xValuePack, xR, xC - 1).Merged = True
                End If

                ' Styles both header rows across every column, including the three total columns.
                worksheet.Cells.GetSubrangeAbsolute(xR, 0, xR + 1, xC + 2).Style = xFontBoldAlignRight

                ' Salesman_Summary lives in ds_date and is reused for each date. On the first date
                ' the table does not exist yet, so Tables returns Nothing and Clear throws; the
                ' exception is swallowed, and the Finally block still loads that date's salesmen.
                Try
                    ds_date.Tables("Salesman_Summary").Clear()
                Catch ex As Exception

                Finally
                    cls.Select_Salesman_Summary(ds_date, xBranchCode, xDate, xFromInvoice)
                End Try
                ' Data rows start at row 7, right under the two header rows. xRowStart is kept so
                ' the TOTAL row can sum from the first salesman row down.
                xR = 7 : xC = 0
                Dim xRowStart As Integer = xR, xCountSales As Integer = 0
                For Each sales_row As DataRow In ds_date.Tables("Salesman_Summary").Rows
                    xC = 0
                    xCountSales += 1
                    worksheet.Cells(xR, xC).Value = CV.String(sales_row("SalesName"))
                    worksheet.Cells(xR, xC + 1).Value = CV.String(sales_row("SalesNo"))
                    xC = xC + 2

                    For Each cate_row As DataRow In ds_category.Tables("Category").Rows
                        ' One query runs per salesman per category in each block, so a date with S
                        ' salesmen and C categories makes 3 × S × C calls.
                        worksheet.Cells(xR, xC).Value = cls.Get_TotalSalesValue(CV.String(sales_row("SalesNo")), xDate, xFromInvoice, CV.String(cate_row("CategoryCode")))
                        xC = xC + 1
                        Application.DoEvents()
                    Next
                    For Each cate_row As DataRow In ds_category.Tables("Category").Rows
                        worksheet.Cells(xR, xC).Value = cls.Get_TotalCustomerInvoice(CV.String(sales_row("SalesNo")), xDate, xFromInvoice, CV.String(cate_row("CategoryCode")))
                        xC = xC + 1
                        Application.DoEvents()
                    Next
                    For Each cate_row As DataRow In ds_category.Tables("Category").Rows
                        worksheet.Cells(xR, xC).Value = cls.Get_TotalQuantity(CV.String(sales_row("SalesNo")), xDate, CV.String(cate_row("CategoryCode")), xFromInvoice)
                        xC = xC + 1
                        Application.DoEvents()
                    Next

                    'total salesman
                    worksheet.Cells(xR, xC).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(xR, xValue, xR, xValueBill - 1).ToString & ")"
                    ' The first total column sums the salesman's first block and this column sums
                    ' the second block, both over the same row.
                    worksheet.Cells(xR, xC + 1).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(xR, xValueBill, xR, xValuePack - 1).ToString & ")"
                    ' Ratio of the row's first total to its second total. For three categories on
                    ' the first data row, column 11 is divided by column 12, both in row index 7.
                    worksheet.Cells(xR, xC + 2).Formula = "=" & worksheet.Cells.GetSubrangeAbsolute(xR, xC, xR, xC).ToString & "/" & worksheet.Cells.GetSubrangeAbsolute(xR, xC + 1, xR, xC + 1).ToString


                    xR = xR + 1
                    Application.DoEvents()
                Next

                'summary
                xC = 0
                ' xR now points to the row after the last salesman. The salesman count is written
                ' as a value, while the block totals are SUM formulas over rows xRowStart to xR -
                ' 1.
                worksheet.Cells(xR, xC).Value = "TOTAL:"
                worksheet.Cells(xR, xC + 1).Value = xCountSales
                xC = xC + 2
                ' The same column-by-column SUM is repeated for all three blocks, because xC keeps
                ' running from one loop into the next.
                For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Cells(xR, xC).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(xRowStart, xC, xR - 1, xC).ToString & ")"
                    xC = xC + 1
                    Application.DoEvents()
                Next
                For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Cells(xR, xC).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(xRowStart, xC, xR - 1, xC).ToString & ")"
                    xC = xC + 1
                    Application.DoEvents()
                Next
                For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Cells(xR, xC).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(xRowStart, xC, xR - 1, xC).ToString & ")"
                    xC = xC + 1
                    Application.DoEvents()
                Next

                worksheet.Cells(xR, xC).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(xRowStart, xC, xR - 1, xC).ToString & ")"
                worksheet.Cells(xR, xC + 1).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(xRowStart, xC + 1, xR - 1, xC + 1).ToString & ")"
                ' The TOTAL ratio is recomputed from the two column totals rather than summed from
                ' the per-row ratios.
                worksheet.Cells(xR, xC + 2).Formula = "=" & worksheet.Cells.GetSubrangeAbsolute(xR, xC, xR, xC).ToString & "/" & worksheet.Cells.GetSubrangeAbsolute(xR, xC + 1, xR, xC + 1).ToString

                xR = xR + 1 : xC = 0
                ' The AVG/VAN row divides each TOTAL cell by the salesman count, which is written
                ' into the formula as a fixed number.
                worksheet.Cells(xR, xC).Value = "AVG/VAN:"
                xC = xC + 2
                For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                    ' The divisor is a literal, so the averages do not change if rows are later
                    ' added to the sheet by hand.
                    worksheet.Cells(xR, xC).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(xR - 1, xC, xR - 1, xC).ToString & "/" & xCountSales.ToString & ")"
                    xC = xC + 1
                    Application.DoEvents()
                Next
                For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Cells(xR, xC).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(xR - 1, xC, xR - 1, xC).ToString & "/" & xCountSales.ToString & ")"
                    xC = xC + 1
                    Application.DoEvents()
                Next
                For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Cells(xR, xC).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(xR - 1, xC, xR - 1, xC).ToString & "/" & xCountSales.ToString & ")"
                    xC = xC + 1
                    Application.DoEvents()
                Next

                worksheet.Cells(xR, xC).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(xR - 1, xC, xR - 1, xC).ToString & "/" & xCountSales.ToString & ")"
                worksheet.Cells(xR, xC + 1).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(xR - 1, xC + 1, xR - 1, xC + 1).ToString & "/" & xCountSales.ToString & ")"
                ' Dividing the two averages by each other gives the same ratio as the TOTAL row,
                ' since both were divided by the same count.
                worksheet.Cells(xR, xC + 2).Formula = "=" & worksheet.Cells.GetSubrangeAbsolute(xR, xC, xR, xC).ToString & "/" & worksheet.Cells.GetSubrangeAbsolute(xR, xC + 1, xR, xC + 1).ToString

                ' Walks every data row plus the TOTAL and AVG/VAN rows. Only the last two rows,
                ' where i >= xR - 1, are made bold.
                For i As Integer = xRowStart To xR
                    If i >= xR - 1 Then
                        xC = 0
                        worksheet.Cells(i, xC).Style = xFontBold
                        worksheet.Cells(i, xC + 1).Style = xFontBoldCenter
                        xC = xC + 2

                        For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                            worksheet.Cells(i, xC).Style = xFontBold
                            xC = xC + 1
                            Application.DoEvents()
                        Next
                        For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                            worksheet.Cells(i, xC).Style = xFontBold
                            xC = xC + 1
                            Application.DoEvents()
                        Next
                        For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                            worksheet.Cells(i, xC).Style = xFontBold
                            xC = xC + 1
                            Application.DoEvents()
                        Next

                        worksheet.Cells(i, xC).Style = xFontBold
                        worksheet.Cells(i, xC + 1).Style = xFontBold
                        worksheet.Cells(i, xC + 2).Style = xFontBold

                        xC = 0
                        xC = xC + 2
                        For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                            ' First-block columns get two decimals; the second and third blocks
                            ' use whole numbers.
                            worksheet.Cells(i, xC).Style.NumberFormat = "#,##0.00" : xC = xC + 1
                            Application.DoEvents()
                        Next
                        For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                            worksheet.Cells(i, xC).Style.NumberFormat = "#,##0" : xC = xC + 1
                            Application.DoEvents()
                        Next
                        For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                            worksheet.Cells(i, xC).Style.NumberFormat = "#,##0" : xC = xC + 1
                            Application.DoEvents()
                        Next
                        ' Total columns follow the same pattern: the first total has two decimals,
                        ' the second is a whole number and the ratio has two decimals.
                        worksheet.Cells(i, xC).Style.NumberFormat = "#,##0.00"
                        worksheet.Cells(i, xC + 1).Style.NumberFormat = "#,##0"
                        worksheet.Cells(i, xC + 2).Style.NumberFormat = "#,##0.00"
                    Else
                        ' Salesman rows get only number formats, with the same column layout as
                        ' the bold branch above.
                        xC = 0
                        xC = xC + 2
                        For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                            worksheet.Cells(i, xC).Style.NumberFormat = "#,##0.00" : xC = xC + 1
                            Application.DoEvents()
                        Next
                        For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                            worksheet.Cells(i, xC).Style.NumberFormat = "#,##0" : xC = xC + 1
                            Application.DoEvents()
                        Next
                        For Each sales_row As DataRow In ds_category.Tables("Category").Rows
                            worksheet.Cells(i, xC).Style.NumberFormat = "#,##0" : xC = xC + 1
                            Application.DoEvents()
                        Next
                        worksheet.Cells(i, xC).Style.NumberFormat = "#,##0.00"
                        worksheet.Cells(i, xC + 1).Style.NumberFormat = "#,##0"
                        worksheet.Cells(i, xC + 2).Style.NumberFormat = "#,##0.00"
                    End If

                    Application.DoEvents()
                Next

                xC = 0
                ' Column widths are in 1/256 of a character, so 256 * 40 is 40 characters for the
                ' name column, 256 * 10 is 10 for the code column, and 256 * 15 is 15 for every
                ' block and total column.
                worksheet.Columns(xC).Width = 256 * 40
                worksheet.Columns(xC + 1).Width = 256 * 10
                xC = xC + 2
                For Each cate_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Columns(xC).Width = 256 * 15 : xC = xC + 1
                    Application.DoEvents()
                Next
                For Each cate_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Columns(xC).Width = 256 * 15 : xC = xC + 1
                    Application.DoEvents()
                Next
                For Each cate_row As DataRow In ds_category.Tables("Category").Rows
                    worksheet.Columns(xC).Width = 256 * 15 : xC = xC + 1
                    Application.DoEvents()
                Next
                worksheet.Columns(xC).Width = 256 * 15
                worksheet.Columns(xC + 1).Width = 256 * 15
                worksheet.Columns(xC + 2).Width = 256 * 15

                ' The progress bar is advanced only after a date sheet is fully built.
                progress.Value += 1
                Application.DoEvents()
            Next


            ' The output folder is created under the application startup directory the first time
            ' a report is generated.
            If Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            Try
                ' The file name is fixed, so every run overwrites the previous Format 2 report.
                ' Saving fails if that file is still open elsewhere.
                workbook.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\72M_F2.xlsx")
                MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                result = True
            Catch ex As Exception
                result = False
                MessageBox.Show(ex.Message, "excelFile.SaveXlsx", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The saved workbook is opened with the shell's default handler only when saving
                ' succeeded.
                If result = True Then
                    Process.Start(Application.StartupPath & "\REPORT_EXCEL\72M_F2.xlsx")
                End If
            End Try

        Catch ex As Exception
            ' Catches failures from data loading and sheet building. result keeps the False set at
            ' the start, so the caller sees False.
            MessageBox.Show(ex.Message, "generate_Excel_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result
    End Function

#End Region

End Class
