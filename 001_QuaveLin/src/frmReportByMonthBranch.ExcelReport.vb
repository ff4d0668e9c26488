' Builds an Excel workbook of daily sales per salesman for one branch over a date range, using
' GemBox.Spreadsheet. The categories and products are loaded once, generate_Excel_Report_Summary
' writes its part first, and then each transaction date returned by Rpt gets its own sheet. A
' sheet has a two-row header, one row per salesman (filled from the Salesman_Summary table plus
' per-salesman Rpt lookups), a total row, an average row, notes and column widths. Every column
' position comes from the category count N and the product count, so the header, data, total,
' style and width passes must all step through the columns in the same order. The workbook is
' saved under the startup folder and opened.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.IO
Imports GemBox.Spreadsheet

Partial Public Class frmReportByMonthBranch
    Inherits System.Windows.Forms.Form

#Region "Report_Excel (รายงาน Excel)"

    ''' <summary>
    ''' Returns True only when the workbook was saved; any earlier exception is shown in a message
    ''' box and leaves the result False. The progress bar is reset and advanced once per date sheet.
    ''' </summary>
    Private Function generate_Excel_Report(ByRef progress As ProgressBar,
                                           xBranchCode As String, xBranchName As String,
                                           xFromDate As String, xToDate As String,
                                           xFromInvoice As String) As Boolean
        ' Starts as False so that every exit path other than a successful save reports failure.
        generate_Excel_Report = False

        ' Rpt is the data source for every query below: category, product, date and salesman
        ' lists, and the per-salesman totals and counts.
        Dim Rpt As New Report
        Dim dsTran As DataSet
        Dim dsCate As DataSet
        Dim dsProd As DataSet

        Try

            'Excel
            SpreadsheetInfo.SetLicense("LICENSE-KEY-PLACEHOLDER")
            ' Raises GemBox's limit on how many cells a single range operation may touch, because
            ' ranges are merged and styled across many columns below.
            Dim excelFile As New ExcelFile
            excelFile.GroupMethodsAffectedCellsLimit = 200000

            excelFile.DefaultFontName = "Tahoma"
            ' The workbook default uses the same size unit and value as Style_Text1.
            excelFile.DefaultFontSize = 7 * 40

            ' Styles are built once and shared by every date sheet. The _1 variants use a light
            ' yellow fill for category columns, and the plain variants use light blue for the
            ' sales and bill total columns.
            Dim Style_Text1 As New CellStyle
            With Style_Text1
                .Font.Weight = ExcelFont.BoldWeight
                .Font.Size = 7 * 40
            End With

            Dim Style_Text1_2 As New CellStyle
            With Style_Text1_2
                .Font.Weight = ExcelFont.BoldWeight
            End With

            Dim Style_Header As New CellStyle
            With Style_Header
                .Font.Weight = ExcelFont.BoldWeight
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Detail As New CellStyle
            With Style_Detail
                .Font.Weight = ExcelFont.NormalWeight
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Detail_Text2 As New CellStyle
            With Style_Detail_Text2
                .Font.Weight = ExcelFont.NormalWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Detail_Text3 As New CellStyle
            With Style_Detail_Text3
                .Font.Weight = ExcelFont.NormalWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Header1 As New CellStyle
            With Style_Header1
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Header1_1 As New CellStyle
            With Style_Header1_1
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Header2 As New CellStyle
            With Style_Header2
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Header2_1 As New CellStyle
            With Style_Header2_1
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Header3 As New CellStyle
            With Style_Header3
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Header3_1 As New CellStyle
            With Style_Header3_1
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Total As New CellStyle
            With Style_Total
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            Dim Style_Text4 As New CellStyle
            With Style_Text4
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Categories and products are read once and reused for every sheet. Their row order
            ' fixes the column order in every loop below, so every loop must walk the same tables.
            dsCate = New DataSet
            Rpt.Select_Category(dsCate)

            dsProd = New DataSet
            Rpt.Select_Products(dsProd)

            'excel summary
            generate_Excel_Report_Summary(excelFile, xBranchCode, xBranchName, xFromDate, xToDate, xFromInvoice)

            dsTran = New DataSet
            ' Fills the Transaction_Date table with one row per date; each row becomes one
            ' worksheet.
            Rpt.Select_Transaction_Date(dsTran, xBranchCode, xFromDate, xToDate)

            progress.Maximum = dsTran.Tables("Transaction_Date").Rows.Count
            progress.Value = 0

            ' One pass builds one complete sheet for the date in drT.
            For Each drT As DataRow In dsTran.Tables("Transaction_Date").Rows

                Dim xDate As String = CV.String(drT("DocDate"))
                ' The date becomes the sheet name with "/" replaced by "-", because Excel does not
                ' allow "/" in sheet names.
                Dim ws As ExcelWorksheet = excelFile.Worksheets.Add(xDate.Replace("/", "-"))
                Dim r As Short = 0
                Dim c As Short = 0
                ' c_salesName2 and r_salesName2 both hold column indexes: the store-coverage
                ' column and the completeness-count column that the percentage formula divides.
                Dim r_salesName As Integer
                Dim r_salesName2 As Integer
                Dim c_salesName2 As Integer

                ' Landscape printing, because the sheet is wide: 10 + 2N fixed and category
                ' columns plus one column per product.
                ws.PrintOptions.Portrait = False
                ws.Cells(0, 0).Value = lblCompany.Text


                ws.Cells(1, 0).Value = xBranchName
                ' Title rows 0 to 2 and 4 are merged across the header width further down; row 3
                ' is left blank.
                ws.Cells(2, 0).Value = "ยอดขาย วันที่ : " & CV.StringDDMMMYYYY(xDate, " ")
                ws.Cells(4, 0).Value = "รายงานสรุปยอดขาย"

                'row 1
                Dim numCate As Integer = 0
                ' The header occupies rows 5 and 6. Row 5 holds group labels, and row 6 holds
                ' per-category labels under the total sales and bill count groups.
                r = 5
                c = 0
                r_salesName = r

                ' Columns 0 to 3 hold the sequence number, the sales code, the salesman name and
                ' the net sales total. Categories follow at columns 4 to 3+N.
                ws.Cells(r, c).Value = "ที่"
                ws.Cells(r, c + 1).Value = "Sales"
                ws.Cells(r, c + 2).Value = "ชื่อพนักงานขาย"
                ws.Cells(r, c + 3).Value = "ยอดขายรวม(IV)"
                ws.Cells(r + 1, c + 3).Value = "ยอดขายรวม"
                c += 4
                For Each drC As DataRow In dsCate.Tables("Category").Rows
                    ws.Cells(r + 1, c).Value = CV.String(drC("CategoryName"))
                    c += 1
                    numCate += 1
                    Application.DoEvents()
                Next

                ' With N categories, this is column 4+N (coverage), followed by visited at 5+N,
                ' bought at 6+N, completeness count at 7+N and bill count at 8+N. For example, N =
                ' 3 gives 7, 8, 9, 10 and 11.
                ws.Cells(r, c).Value = "ร้านครอบคลุม"
                c_salesName2 = c
                ws.Cells(r, c + 1).Value = "ร้านเยี่ยม"
                ' Advances by only one here, so the following c+1, c+2 and c+3 offsets land on
                ' columns 6+N, 7+N and 8+N.
                c += 1
                ws.Cells(r, c + 1).Value = "ร้านซื้อ"
                ws.Cells(r, c + 2).Value = "ความสมบูรณ์"
                r_salesName2 = c + 2
                ws.Cells(r, c + 3).Value = "จำนวนบิล"
                ws.Cells(r + 1, c + 3).Value = "บิลรวม"
                ' Per-category bill counts fill columns 9+N to 8+2N, and the completeness
                ' percentage ends up at column 9+2N.
                c += 4

                For Each drC As DataRow In dsCate.Tables("Category").Rows
                    ws.Cells(r + 1, c).Value = CV.String(drC("CategoryName"))
                    c += 1
                    Application.DoEvents()
                Next

                ws.Cells(r, c).Value = "ความสมบูรณ์ร้านค้า"

                ' The title rows are merged from column 0 to 9+2N. The product columns added later
                ' lie outside these merges.
                ws.Cells.GetSubrangeAbsolute(0, 0, 0, c).Merged = True
                ws.Cells.GetSubrangeAbsolute(1, 0, 1, c).Merged = True
                ws.Cells.GetSubrangeAbsolute(2, 0, 2, c).Merged = True
                ws.Cells.GetSubrangeAbsolute(4, 0, 4, c).Merged = True
                ws.Cells(0, 0).Style = Style_Text1
                ws.Cells(1, 0).Style = Style_Text1_2
                ws.Cells(2, 0).Style = Style_Text1_2
                ws.Cells(4, 0).Style = Style_Text1
                ' Labels that span both header rows are merged vertically. The two group labels
                ' are merged across their own column plus N category columns (3 to 3+N, and 8+N to
                ' 8+2N).
                c = 0
                ws.Cells.GetSubrangeAbsolute(r, c, r + 1, c).Merged = True
                ws.Cells.GetSubrangeAbsolute(r, c + 1, r + 1, c + 1).Merged = True
                ws.Cells.GetSubrangeAbsolute(r, c + 2, r + 1, c + 2).Merged = True
                ws.Cells.GetSubrangeAbsolute(r, c + 3, r, c + 3 + numCate).Merged = True
                ' Jumps straight to the coverage column 4+N.
                c = 4 + numCate
                ws.Cells.GetSubrangeAbsolute(r, c, r + 1, c).Merged = True
                ws.Cells.GetSubrangeAbsolute(r, c + 1, r + 1, c + 1).Merged = True
                ws.Cells.GetSubrangeAbsolute(r, c + 2, r + 1, c + 2).Merged = True
                ws.Cells.GetSubrangeAbsolute(r, c + 3, r + 1, c + 3).Merged = True
                c = c + 4
                ws.Cells.GetSubrangeAbsolute(r, c, r, c + numCate).Merged = True
                c = c + numCate + 1
                ws.Cells.GetSubrangeAbsolute(r, c, r + 1, c).Merged = True
                c = 0

                ' Header styling follows the same column walk as the labels: blue for group and
                ' fixed columns, yellow for the category sub-labels.
                ws.Cells(r, c).Style = Style_Header1
                ws.Cells(r, c + 1).Style = Style_Header1
                ws.Cells(r, c + 2).Style = Style_Header1
                ws.Cells(r, c + 3).Style = Style_Header1
                ws.Cells(r + 1, c + 3).Style = Style_Header1

                c += 4
                For Each drC As DataRow In dsCate.Tables("Category").Rows
                    ws.Cells(r + 1, c).Style = Style_Header1_1
                    c += 1
                    Application.DoEvents()
                Next

                ws.Cells(r, c).Style = Style_Header1
                ws.Cells(r, c + 1).Style = Style_Header1
                ws.Cells(r, c + 2).Style = Style_Header1
                ws.Cells(r, c + 3).Style = Style_Header1
                c += 4

                ' Column 8+N is the bill count group; both header rows are styled because row 6
                ' also has the "บิลรวม" label.
                ws.Cells(r, c).Style = Style_Header1
                ws.Cells(r + 1, c).Style = Style_Header1
                c += 1
                For Each drC As DataRow In dsCate.Tables("Category").Rows
                    ws.Cells(r + 1, c).Style = Style_Header1_1
                    c += 1
                    Application.DoEvents()
                Next

                ws.Cells(r, c).Style = Style_Header1

                ' Each product adds a column after 9+2N. Its name is merged from row 0 through row
                ' 6 and rotated 90 degrees, so these tall narrow headers sit beside the title
                ' rows.
                For Each drP As DataRow In dsProd.Tables("Products").Rows
                    ws.Cells(r, c + 1).Value = CV.String(drP("ItemDesc"))
                    ws.Cells.GetSubrangeAbsolute(0, c + 1, r + 1, c + 1).Merged = True
                    ws.Cells(r, c + 1).Style.Rotation = 90
                    c += 1
                    Application.DoEvents()
                Next

                ' The first date has no Salesman_Summary table yet, so the failed Clear is
                ' swallowed. Finally then refills the table for the current date, so each sheet
                ' sees only that date's salesmen.
                Try
                    dsTran.Tables("Salesman_Summary").Clear()
                Catch ex As Exception

                Finally
                    Rpt.Select_Salesman_Summary(dsTran, xBranchCode, xDate, xFromInvoice)
                End Try

                ' Data rows start at row 7. rStyle keeps that first row for the column-wide
                ' styling and sums, and nSeq counts the salesmen so the average row can divide by
                ' it.
                r = 7
                c = 0
                Dim rStyle As Integer = r
                Dim nSeq As Integer = 0

                For Each drS As DataRow In dsTran.Tables("Salesman_Summary").Rows
                    c = 0
                    nSeq += 1
                    ws.Cells(r, c).Value = nSeq
                    ws.Cells(r, c + 1).Value = CV.String(drS("SalesNo"))
                    ws.Cells(r, c + 2).Value = CV.String(drS("SalesName"))
                    ' Net sales are sales minus returns, both read from the summary row. The
                    ' category columns below do the same per category, with one pair of Rpt calls
                    ' per category.
                    ws.Cells(r, c + 3).Value = CV.Double(drS("TotalSalesValue")) -
                                               CV.Double(drS("TotalReturnValue"))

                    c += 4
                    For Each drC As DataRow In dsCate.Tables("Category").Rows
                        ws.Cells(r, c).Value = Rpt.Get_TotalSalesValue(CV.String(drS("SalesNo")), xDate, xFromInvoice, CV.String(drC("CategoryCode"))) -
                                               Rpt.Get_TotalReturnValue(CV.String(drS("SalesNo")), xDate, xFromInvoice, CV.String(drC("CategoryCode")))

                        c += 1
                        Application.DoEvents()
                    Next

                    ' Store counts: coverage comes from the summary row; visits, buying customers
                    ' and complete stores come from per-salesman Rpt calls for the date. Column
                    ' 8+N is the summary's invoice count.
                    ws.Cells(r, c).Value = CV.Integer(drS("TotalCustomer"))
                    ws.Cells(r, c + 1).Value = Rpt.Get_TotalCustomerVisit(CV.String(drS("SalesNo")), xDate, xFromInvoice)
                    ws.Cells(r, c + 2).Value = Rpt.Get_TotalCustomerInvoice(CV.String(drS("SalesNo")), xDate, xFromInvoice)
                    ws.Cells(r, c + 3).Value = Rpt.Get_TotalSuccessful(CV.String(drS("SalesNo")), xDate, xFromInvoice)
                    ws.Cells(r, c + 4).Value = CV.Integer(drS("TotalInvoice"))

                    ' Moves past the five count columns to the first category bill column, 9+N.
                    c += 5
                    For Each drC As DataRow In dsCate.Tables("Category").Rows
                        ws.Cells(r, c).Value = Rpt.Get_TotalInvoice(CV.String(drS("SalesNo")), xDate, xFromInvoice, CV.String(drC("CategoryCode")))

                        c += 1
                        Application.DoEvents()
                    Next

                    ' The completeness percentage is complete stores divided by coverage, or 0
                    ' when coverage is 0 to avoid dividing by zero. For example, 15 complete out
                    ' of 20 covered gives 0.75, which the percent format later shows as 75.00%.
                    ws.Cells(r, c).Formula = "=IF(" & ws.Cells.GetSubrangeAbsolute(r, c_salesName2, r, c_salesName2).ToString() & ">0,(" & ws.Cells.GetSubrangeAbsolute(r, r_salesName2, r, r_salesName2).ToString() & "/" & ws.Cells.GetSubrangeAbsolute(r, c_salesName2, r, c_salesName2).ToString() & "),0)"

                    ' Product columns hold net quantity (sold minus returned) per item, with one
                    ' decimal place.
                    For Each drP As DataRow In dsProd.Tables("Products").Rows
                        ws.Cells(r, c + 1).Value = Rpt.Get_TotalQuantity(CV.String(drS("SalesNo")), xDate, CV.String(drP("ItemCode")), xFromInvoice) -
                                                     Rpt.Get_TotalQuantity_Return(CV.String(drS("SalesNo")), xDate, CV.String(drP("ItemCode")), xFromInvoice)

                        ws.Cells(r, c + 1).Style.NumberFormat = "#,##0.0"
                        c += 1
                        Application.DoEvents()
                    Next

                    r += 1
                    Application.DoEvents()
                Next

                'row total
                c = 0
                'Format Row
                ws.Cells.GetSubrangeAbsolute(rStyle, c, r - 1, c).Style = Style_Detail_Text2
                ' Styles are applied to whole column ranges from the first data row to the last
                ' salesman row. The pattern again mirrors the header: blue for money totals,
                ' yellow for categories, right-aligned for counts.
                ws.Cells.GetSubrangeAbsolute(rStyle, c + 1, r - 1, c + 1).Style = Style_Detail
                ws.Cells.GetSubrangeAbsolute(rStyle, c + 2, r - 1, c + 2).Style = Style_Detail
                ws.Cells.GetSubrangeAbsolute(rStyle, c + 3, r - 1, c + 3).Style = Style_Header3
                c += 4
                For Each drC As DataRow In dsCate.Tables("Category").Rows
                    ws.Cells.GetSubrangeAbsolute(rStyle, c, r - 1, c).Style = Style_Header3_1
                    c += 1
                    Application.DoEvents()
                Next

                ' Column 4+N (coverage) is right-aligned, 5+N (visits) is blue, and 6+N and 7+N
                ' are right-aligned.
                ws.Cells.GetSubrangeAbsolute(rStyle, c, r - 1, c).Style = Style_Detail_Text3
                ws.Cells.GetSubrangeAbsolute(rStyle, c + 1, r - 1, c + 1).Style = Style_Header3
                ws.Cells.GetSubrangeAbsolute(rStyle, c + 2, r - 1, c + 2).Style = Style_Detail_Text3
                ws.Cells.GetSubrangeAbsolute(rStyle, c + 3, r - 1, c + 3).Style = Style_Detail_Text3

                c += 4
                ws.Cells.GetSubrangeAbsolute(rStyle, c, r - 1, c).Style = Style_Header3
                c += 1
                For Each drC As DataRow In dsCate.Tables("Category").Rows
                    ws.Cells.GetSubrangeAbsolute(rStyle, c, r - 1, c).Style = Style_Header3_1
                    c += 1
                    Application.DoEvents()
                Next

                ' Column 9+2N is the completeness percentage, followed by the product columns.
                ws.Cells.GetSubrangeAbsolute(rStyle, c, r - 1, c).Style = Style_Detail_Text3
                c = c + 1
                For Each drP As DataRow In dsProd.Tables("Products").Rows
                    ws.Cells.GetSubrangeAbsolute(rStyle, c, r - 1, c).Style = Style_Detail_Text3
                    c += 1
                    Application.DoEvents()
                Next

                c = 0
                ' The total row sits directly below the last salesman.
                ws.Cells(r, c + 1).Value = "รวม"

                'Total Sales
                ws.Cells(r, c + 3).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(rStyle, c + 3, r - 1, c + 3).ToString() & ")"

                c = c + 4
                For Each drC As DataRow In dsCate.Tables("Category").Rows
                    ws.Cells(r, c).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(rStyle, c, r - 1, c).ToString() & ")"
                    c += 1
                    Application.DoEvents()
                Next

                ' The five count sums start at row 6 instead of rStyle. Row 6 in these columns is
                ' either part of a merged label or holds text, and SUM ignores text, so the result
                ' equals the sum of the salesman rows.
                ws.Cells(r, c).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, c, r - 1, c).ToString() & ")"
                ws.Cells(r, c + 1).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, c + 1, r - 1, c + 1).ToString() & ")"
                ws.Cells(r, c + 2).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, c + 2, r - 1, c + 2).ToString() & ")"
                ws.Cells(r, c + 3).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, c + 3, r - 1, c + 3).ToString() & ")"
                ws.Cells(r, c + 4).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, c + 4, r - 1, c + 4).ToString() & ")"

                ' Skips past the five count columns to the category bill columns. After this loop
                ' c is 9+2N, so the total row leaves the percentage column empty.
                c = c + 5
                For Each drC As DataRow In dsCate.Tables("Category").Rows

                    ws.Cells(r, c).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, c, r - 1, c).ToString() & ")"
                    c += 1
                    Application.DoEvents()
                Next

                ' Product totals sit at c+1 onward, that is, from column 10+2N.
                For Each drP As DataRow In dsProd.Tables("Products").Rows
                    ws.Cells(r, c + 1).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(6, c + 1, r - 1, c + 1).ToString() & ")"
                    ws.Cells(r, c + 1).Style = Style_Header
                    ws.Cells(r, c + 1).Style.NumberFormat = "#,##0.0"

                    c += 1
                    Application.DoEvents()
                Next
                c = 0
                ' Merges columns 1 and 2 so the "รวม" label spans the sales code and name columns.
                ws.Cells.GetSubrangeAbsolute(r, 1, r, 2).Merged = True
                'Row average
                r += 1
                c = 0
                ' The average row divides each total-row cell by nSeq, the number of salesman rows
                ' on this sheet. Product columns are not averaged.
                ws.Cells(r, c + 1).Value = "เฉลี่ยต่อ Sales"

                'Total Sales
                ws.Cells(r, c + 3).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(r - 1, c + 3, r - 1, c + 3).ToString() & "/" & nSeq.ToString() & ")"

                c = c + 4
                For Each drC As DataRow In dsCate.Tables("Category").Rows

                    ws.Cells(r, c).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(r - 1, c, r - 1, c).ToString() & "/" & nSeq.ToString() & ")"
                    c += 1
                    Application.DoEvents()
                Next

                ws.Cells(r, c).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(r - 1, c, r - 1, c).ToString() & "/" & nSeq.ToString() & ")"
                ws.Cells(r, c + 1).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(r - 1, c + 1, r - 1, c + 1).ToString() & "/" & nSeq.ToString() & ")"
                ws.Cells(r, c + 2).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(r - 1, c + 2, r - 1, c + 2).ToString() & "/" & nSeq.ToString() & ")"
                ws.Cells(r, c + 3).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(r - 1, c + 3, r - 1, c + 3).ToString() & "/" & nSeq.ToString() & ")"
                ws.Cells(r, c + 4).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(r - 1, c + 4, r - 1, c + 4).ToString() & "/" & nSeq.ToString() & ")"

                c = c + 5
                For Each drC As DataRow In dsCate.Tables("Category").Rows

                    ws.Cells(r, c).Formula = "=(" & ws.Cells.GetSubrangeAbsolute(r - 1, c, r - 1, c).ToString() & "/" & nSeq.ToString() & ")"
                    c += 1
                    Application.DoEvents()
                Next

                ' For the percentage column the average row recomputes the ratio from the total
                ' row's completeness and coverage sums instead of dividing by nSeq.
                ws.Cells(r, c).Formula = "=IF(" & ws.Cells.GetSubrangeAbsolute(r - 1, c_salesName2, r - 1, c_salesName2).ToString() & ">0,(" & ws.Cells.GetSubrangeAbsolute(r - 1, r_salesName2, r - 1, r_salesName2).ToString() & "/" & ws.Cells.GetSubrangeAbsolute(r - 1, c_salesName2, r - 1, c_salesName2).ToString() & "),0)"
                ws.Cells.GetSubrangeAbsolute(r, 1, r, 2).Merged = True

                ' Final formatting covers rows rStyle through the average row. The last two rows
                ' (total and average) get bold total styles plus number formats; the salesman rows
                ' get number formats only, including the product columns.
                For i As Integer = rStyle To r

                    ' Because r is now the average row, r - 1 is the total row, so this branch
                    ' matches exactly those two rows.
                    If i >= r - 1 Then
                        c = 0
                        ws.Cells(i, c + 1).Style = Style_Header
                        ws.Cells(i, c + 3).Style = Style_Header2

                        c += 4
                        For Each drC As DataRow In dsCate.Tables("Category").Rows
                            ws.Cells(i, c).Style = Style_Header2_1
                            c += 1
                            Application.DoEvents()
                        Next

                        ' In the count block, coverage, buying and completeness use the plain bold
                        ' total style, while visits (5+N) and bill count (8+N) get blue fills.
                        ws.Cells(i, c).Style = Style_Total
                        ws.Cells(i, c + 1).Style = Style_Header2
                        ws.Cells(i, c + 2).Style = Style_Total
                        ws.Cells(i, c + 3).Style = Style_Total

                        ws.Cells(i, c + 4).Style = Style_Header2

                        c += 5
                        For Each drC As DataRow In dsCate.Tables("Category").Rows

                            ws.Cells(i, c).Style = Style_Header2_1
                            c += 1
                            Application.DoEvents()
                        Next

                        ws.Cells(i, c).Style = Style_Total

                        ' Number formats: two decimals for the money columns 3 to 3+N, whole
                        ' numbers for the count and category bill columns, and a percentage for
                        ' column 9+2N.
                        c = 0
                        ws.Cells(i, c + 3).Style.NumberFormat = "#,##0.00"
                        c = c + 4
                        For Each drC As DataRow In dsCate.Tables("Category").Rows
                            ws.Cells(i, c).Style.NumberFormat = "#,##0.00"
                            c += 1
                            Application.DoEvents()
                        Next

                        ws.Cells(i, c).Style.NumberFormat = "#,##0"
                        ws.Cells(i, c + 1).Style.NumberFormat = "#,##0"
                        ws.Cells(i, c + 2).Style.NumberFormat = "#,##0"
                        ws.Cells(i, c + 3).Style.NumberFormat = "#,##0"
                        ws.Cells(i, c + 4).Style.NumberFormat = "#,##0"
                        c = c + 5
                        For Each drC As DataRow In dsCate.Tables("Category").Rows
                            ws.Cells(i, c).Style.NumberFormat = "#,##0"
                            c += 1
                            Application.DoEvents()
                        Next
                        ws.Cells(i, c).Style.NumberFormat = "#,##0.00%"
                    Else
                        ' Salesman rows use the same formats as the total rows and also give each
                        ' product column one decimal place.
                        c = 0
                        ws.Cells(i, c + 3).Style.NumberFormat = "#,##0.00"
                        c = c + 4
                        For Each drC As DataRow In dsCate.Tables("Category").Rows
                            ws.Cells(i, c).Style.NumberFormat = "#,##0.00"
                            c += 1
                            Application.DoEvents()
                        Next

                        ws.Cells(i, c).Style.NumberFormat = "#,##0"
                        ws.Cells(i, c + 1).Style.NumberFormat = "#,##0"
                        ws.Cells(i, c + 2).Style.NumberFormat = "#,##0"
                        ws.Cells(i, c + 3).Style.NumberFormat = "#,##0"
                        ws.Cells(i, c + 4).Style.NumberFormat = "#,##0"
                        c = c + 5
                        For Each drC As DataRow In dsCate.Tables("Category").Rows
                            ws.Cells(i, c).Style.NumberFormat = "#,##0"
                            c += 1
                            Application.DoEvents()
                        Next
                        ws.Cells(i, c).Style.NumberFormat = "#,##0.00%"

                        c += 1
                        For Each drP As DataRow In dsProd.Tables("Products").Rows
                            ws.Cells(i, c).Style.NumberFormat = "#,##0.0"
                            c += 1
                            Application.DoEvents()
                        Next
                    End If

                    Application.DoEvents()
                Next

                ' Leaves two blank rows after the average row, then writes notes on how stores are
                ' counted. Per the notes, a repeat visit on the same day counts once, a repeat
                ' buyer counts once, and a complete store needs a name, address, 10-digit phone
                ' and photo.
                r += 3
                ws.Cells(r, 0).Value = "** ก่อนดูรายงานควรเซฟลูกค้า New เข้าระบบให้หมดก่อน (เพราะจะมีผลต่อการนับร้านค้าในรายงาน)"
                ws.Cells(r + 1, 0).Value = "** ร้านเยี่ยม จะนับตามเข้าจริง(ถ้าซ้ำในวันเดียวกัน จะนับแค่ 1)"
                ws.Cells(r + 2, 0).Value = "** ร้านซื้อ ถ้าซ้ำจะนับแค่ 1"
                ws.Cells(r + 3, 0).Value = "** ความสมบูรณ์ร้านค้า ต้องมีชื่อ, ที่อยู่, เบอร์โทร(10 digits) และรูปถ่าย ถึงจะนับเป็น 1 ร้านสมบูรณ์"
                ws.Cells(r + 4, 0).Value = "** ความสมบูรณ์ร้านค้า = (%ความสมบูรณ์ = จำนวนความสมบูรณ์ร้านค้า / จำนวนร้านค้าครอบคลุม x 100)"

                c = 0
                ' Widths are in 1/256ths of a character width, so 30 * 256 gives the name column
                ' thirty characters.
                ws.Columns(c).Width = 5 * 256
                ws.Columns(c + 1).Width = 7 * 256
                ws.Columns(c + 2).Width = 30 * 256
                ws.Columns(c + 3).Width = 12 * 256
                c += 4
                For Each drC As DataRow In dsCate.Tables("Category").Rows
                    ws.Columns(c).Width = 12 * 256
                    c += 1
                    Application.DoEvents()
                Next

                ws.Columns(c).Width = 12 * 256
                ws.Columns(c + 1).Width = 10 * 256
                ws.Columns(c + 2).Width = 10 * 256
                ws.Columns(c + 3).Width = 10 * 256
                ' Column 7+N, the completeness count, is hidden, but the percentage formulas still
                ' read it.
                ws.Columns(c + 3).Hidden = True
                ws.Columns(c + 4).Width = 10 * 256
                c = c + 5
                For Each drC As DataRow In dsCate.Tables("Category").Rows
                    ws.Columns(c).Width = 10 * 256
                    c += 1
                    Application.DoEvents()
                Next
                ' The percentage column is set last. Product columns keep their default width.
                ws.Columns(c).Width = 20 * 256

                ' One step per finished date sheet, matching the Maximum set from the
                ' Transaction_Date row count.
                progress.Value += 1
                Application.DoEvents()

            Next

            ' Creates the output folder on first use, because SaveXlsx needs the directory to
            ' exist.
            If Not Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' Every run writes the same file name. A save error is shown here and returns False
            ' without reaching the outer handler.
            Try
                excelFile.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\72M_F1.xlsx")
                MessageBox.Show("Generate report success.", "Excel",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                generate_Excel_Report = True

            Catch ex As Exception
                generate_Excel_Report = False

                MessageBox.Show(ex.Message, "excelFile.SaveXlsx",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally
                ' Opens the workbook with the default application only after a successful save.
                If generate_Excel_Report = True Then
                    Process.Start(Application.StartupPath & "\REPORT_EXCEL\72M_F1.xlsx")
                End If
            End Try

        Catch ex As Exception
            ' Catches failures from data loading or sheet building; the function then returns
            ' False and no file is written.
            MessageBox.Show(ex.Message, "generate_Excel_Report",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region


End Class
