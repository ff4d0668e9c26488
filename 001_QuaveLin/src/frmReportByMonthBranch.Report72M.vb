' Builds a multi-sheet Excel workbook of daily sales per salesman for one branch and date range
' with GemBox.Spreadsheet, then saves the workbook and opens it. A single function defines shared
' cell styles and loads the product, salesman and date lists through the Report class. It can add
' a summary sheet through another method of this form, then writes one worksheet per transaction
' date. Each sheet has a two-row header, one row per salesman with columns 0 to 11 followed by
' three columns per product, then a total row, an average row and footnotes. Column positions are
' rebuilt from the product list in every pass, so each product loop must visit the products in the
' same order.
Imports GemBox.Spreadsheet
Imports System.IO

Partial Public Class frmReportByMonthBranch
    Inherits Form

#Region "Generate Report"

    ''' <summary>
    ''' Returns True only when every date sheet was built and the workbook was saved. The progress
    ''' bar and the label are updated as dates and salesmen are processed, and xFromInvoice is
    ''' passed unchanged to every Report query.
    ''' </summary>
    Private Function generate_72M_Excel_Report(ByRef progress As ProgressBar, ByRef work As Label, _
                                        ByVal xBranchCode As String, ByVal xBranchName As String, _
                                        ByVal xFromDate As String, ByVal xToDate As String, _
                                        ByVal xFromInvoice As String) As Boolean

        ' Start from failure, so any exception caught below leaves the result False.
        generate_72M_Excel_Report = False

        ' One Report instance serves every data query in the method: the three dataset loads, then
        ' the per-salesman and per-product lookups inside the loops.
        Dim cls As New Report
        Try

            ' GemBox requires SetLicense to be called before any ExcelFile is created, so this
            ' must stay ahead of the next lines.
            SpreadsheetInfo.SetLicense("YOUR-LICENSE-KEY")

            Dim ds, ds1, ds_salesman As DataSet

            Dim excelFile As New ExcelFile
            ' Raises the limit GemBox places on how many cells a range-wide operation may touch,
            ' so that styling whole column ranges on sheets with many products and salesmen stays
            ' within it.
            excelFile.GroupMethodsAffectedCellsLimit = 200000

            excelFile.DefaultFontName = "Tahoma"
            ' GemBox font sizes are in twentieths of a point, so 280 is 14 pt. The same unit
            ' applies to styleHead below.
            excelFile.DefaultFontSize = 280

            '  Header
            Dim styleHead As New CellStyle
            ' Weight 700 is bold and 400 is normal throughout these styles. styleHead is used for
            ' the company line and the report title, and styleSubHead for the branch and date
            ' lines.
            With styleHead
                .Font.Weight = 700
                .Font.Size = 280
            End With

            Dim styleSubHead As New CellStyle
            With styleSubHead
                .Font.Weight = 700
            End With

            ' Bold, bordered style for the label cells of the total and average rows and for the
            ' product count cell in the average row.
            Dim styleDetail_LR As New CellStyle
            With styleDetail_LR
                .Font.Weight = 700
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Normal-weight bordered body style for the salesman code and name columns.
            Dim styleDetail_L As New CellStyle
            With styleDetail_L
                .Font.Weight = 400
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Centred body style for the running row number in column 0.
            Dim styleDetail_L2R As New CellStyle
            With styleDetail_L2R
                .Font.Weight = 400
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Despite its name this style is right-aligned. It is used for numeric body cells such
            ' as the visit, buyer, bill, SKU and hidden columns, and for each product's count and
            ' quantity.
            Dim styleDetail_C As New CellStyle
            With styleDetail_C
                .Font.Weight = 400
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Fill colours tie each header to its body column: blue for the plain header cells,
            ' yellow for the product sub-headers and amount columns, salmon for column 10 and
            ' green for column 11.
            Dim styleDetail_LC As New CellStyle
            With styleDetail_LC
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_LC_Move As New CellStyle
            With styleDetail_LC_Move
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_LC_NotMove As New CellStyle
            With styleDetail_LC_NotMove
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_LC_New As New CellStyle
            With styleDetail_LC_New
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' The wrap-text variants are used only on header cells with long labels, namely
            ' columns 3, 10 and 11. Each is otherwise the same as its non-wrapping counterpart,
            ' except that the Move variant is filled salmon rather than yellow.
            Dim styleDetail_LC_WrapText As New CellStyle
            With styleDetail_LC_WrapText
                .WrapText = True

                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_LC_Move_WrapText As New CellStyle
            With styleDetail_LC_Move_WrapText
                .WrapText = True

                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_LC_New_WrapText As New CellStyle
            With styleDetail_LC_New_WrapText
                .WrapText = True

                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Bold, right-aligned filled styles used on the total and average rows.
            Dim styleDetail_L2WC As New CellStyle
            With styleDetail_L2WC
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_L2WC_Move As New CellStyle
            With styleDetail_L2WC_Move
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_L2WC_NotMove As New CellStyle
            With styleDetail_L2WC_NotMove
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_L2WC_New As New CellStyle
            With styleDetail_L2WC_New
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Non-bold versions of the filled styles. They are applied to whole body column ranges
            ' of salesman rows: blue for columns 3 and 8, salmon for column 10, green for column
            ' 11 and yellow for each product amount.
            Dim styleDetail_L2WC_B As New CellStyle
            With styleDetail_L2WC_B
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_L2WC_Move_B As New CellStyle
            With styleDetail_L2WC_Move_B
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_L2WC_NotMove_B As New CellStyle
            With styleDetail_L2WC_NotMove_B
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_L2WC_New_B As New CellStyle
            With styleDetail_L2WC_New_B
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With

            ' Bold right-aligned style for the numeric cells of the total and average rows,
            ' including each product's quantity cell in the total row.
            Dim styleDetail_LC_Qty As New CellStyle
            With styleDetail_LC_Qty
                .Font.Weight = 700
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            Dim styleDetail_LC_Amount As New CellStyle
            With styleDetail_LC_Amount
                .Font.Weight = 700
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            End With
            ' Coloured unbordered styles for the last two footnote lines.
            Dim styleDetail_Red As New CellStyle
            With styleDetail_Red
                .Font.Weight = 400
                .Font.Color = Color.Salmon
                .HorizontalAlignment = HorizontalAlignmentStyle.Left
            End With
            Dim styleDetail_Green As New CellStyle
            With styleDetail_Green
                .Font.Weight = 400
                .Font.Color = Color.Green
                .HorizontalAlignment = HorizontalAlignmentStyle.Left
            End With

            ' ds1 holds only the Products table. Its row order sets the order of the product
            ' column blocks on every sheet.
            ds1 = New DataSet
            cls.Select_Products(ds1)

            ' Both loads go into the same DataSet, which then carries the Salesman_Summary and
            ' Transaction_Date tables read by the summary sheet and by the loops below.
            ds = New DataSet
            cls.Select_Salesman_Summary(ds, xBranchCode)
            cls.Select_Transaction_Date(ds, xBranchCode, xFromDate, xToDate)

            ' When the box is unchecked, the summary sheet is added before any date sheet and so
            ' comes first in the workbook. It needs ds and ds1 already filled, which is why it is
            ' called only after the three loads.
            If chbNoSheetSummary.Checked = False Then
                generate_72M_Excel_Report_Summary(excelFile, ds1, ds, xBranchCode, xBranchName, xFromDate, xToDate, xFromInvoice)
            End If

            ' One progress step per transaction date, and one worksheet per date.
            progress.Maximum = ds.Tables("Transaction_Date").Rows.Count
            progress.Value = 0

            Dim xTransactionDate As String, xSalesNo As String
            ' Each transaction date produces one worksheet, built in this order: header, salesman
            ' rows, total row, average row, styling, footnotes and column widths.
            For Each RowDate As DataRow In ds.Tables("Transaction_Date").Rows
                xTransactionDate = CV.String(RowDate.Item("DocDate"))

                ' Excel does not allow "/" in sheet names, so a date such as 01/02/2024 becomes
                ' the sheet name 01-02-2024.
                Dim table As ExcelWorksheet = excelFile.Worksheets.Add(xTransactionDate.Replace("/", "-"))
                Dim nRow As Short = 0
                Dim nCol As Short = 0

                ' Landscape printing, because the sheet grows three columns wider for each
                ' product.
                table.PrintOptions.Portrait = False

                '  Header
                table.Cells(0, 0).Value = lblCompany.Text
                ' Rows 0, 1, 2 and 4 carry the company, branch, date line and report title. Row 3
                ' is left blank.
                table.Cells(1, 0).Value = xBranchName
                ' The date text comes from CV.StringDDMMMYYYY, which is given the date and a space
                ' as its second argument.
                table.Cells(2, 0).Value = "ยอดขาย วันที่ : " & CV.StringDDMMMYYYY(xTransactionDate, " ")

                table.Cells(4, 0).Value = "รายงานสรุปยอดขาย"

                '  Set Column Header
                nRow = 5 : nCol = 0

                ' The column header spans rows 5 and 6. Single-level headers are later merged down
                ' across both rows, and grouped headers put their sub-labels on row 6.
                Dim nHeaderRow As Integer = nRow
                table.Cells(nRow, nCol).Value = "ที่"
                table.Cells(nRow, nCol + 1).Value = "Sales"
                table.Cells(nRow, nCol + 2).Value = "ชื่อพนักงานขาย"
                table.Cells(nRow, nCol + 3).Value = "ร้านครอบคลุม"
                ' Columns 3, 4, 5 and 9 are remembered by index because the ratio formulas in
                ' columns 10 and 11 refer to them, both on each salesman row and on the total row.
                Dim nTotalCustomerColumn As Integer = nCol + 3
                ' Column 4's top cell is the group label that is later merged across columns 4 to
                ' 8. The sub-labels for columns 4 to 8 sit on row 6.
                table.Cells(nRow, nCol + 4).Value = "ยอดรวม"
                table.Cells(nRow + 1, nCol + 4).Value = "ร้านเยี่ยม"
                Dim nTotalCustomerVisitColumn As Integer = nCol + 4
                table.Cells(nRow + 1, nCol + 5).Value = "ร้านซื้อ"
                Dim nTotalCustomerInvoiceColumn As Integer = nCol + 5
                table.Cells(nRow + 1, nCol + 6).Value = "บิล"
                table.Cells(nRow + 1, nCol + 7).Value = "SKU"
                table.Cells(nRow + 1, nCol + 8).Value = "ยอดขาย"
                table.Cells(nRow, nCol + 9).Value = "ความสมบูรณ์"
                ' Column 9 is later hidden, but it still feeds the column 10 ratio formula.
                Dim nSuccessfulColumn As Integer = nCol + 9
                table.Cells(nRow, nCol + 10).Value = "ความสมบูรณ์ร้านค้า"
                table.Cells(nRow, nCol + 11).Value = "Effective Call"


                ' Product blocks start at column 12, three columns each: count, quantity and
                ' amount. With 2 products, blocks occupy columns 12 to 14 and 15 to 17, and nCol
                ' ends at 18.
                nCol += 12
                For Each RowProduct As DataRow In ds1.Tables("Products").Rows
                    table.Cells(nRow, nCol).Value = CV.String(RowProduct.Item("ItemDesc"))

                    table.Cells(nRow + 1, nCol).Value = "บิล"
                    table.Cells(nRow + 1, nCol + 1).Value = "จำนวน"
                    table.Cells(nRow + 1, nCol + 2).Value = "ยอดขาย"

                    nCol += 3

                    Application.DoEvents()
                Next RowProduct

                ' After the product loop nCol equals 12 + 3 × product count, so the title rows are
                ' merged from column 0 up to that column.
                table.Cells.GetSubrangeAbsolute(0, 0, 0, nCol).Merged = True
                table.Cells.GetSubrangeAbsolute(1, 0, 1, nCol).Merged = True
                table.Cells.GetSubrangeAbsolute(2, 0, 2, nCol).Merged = True
                table.Cells.GetSubrangeAbsolute(4, 0, 4, nCol).Merged = True

                table.Cells(0, 0).Style = styleHead
                table.Cells(1, 0).Style = styleSubHead
                table.Cells(2, 0).Style = styleSubHead
                table.Cells(4, 0).Style = styleHead

                nCol = 0
                ' Columns 0 to 3 have no sub-label, so each is merged vertically over header rows
                ' 5 and 6.
                table.Cells.GetSubrangeAbsolute(nHeaderRow, nCol, nHeaderRow + 1, nCol).Merged = True
                table.Cells.GetSubrangeAbsolute(nHeaderRow, nCol + 1, nHeaderRow + 1, nCol + 1).Merged = True
                table.Cells.GetSubrangeAbsolute(nHeaderRow, nCol + 2, nHeaderRow + 1, nCol + 2).Merged = True
                table.Cells.GetSubrangeAbsolute(nHeaderRow, nCol + 3, nHeaderRow + 1, nCol + 3).Merged = True

                nCol = 4
                ' Merges the group label across columns 4 to 8 on row 5 only, leaving the row 6
                ' sub-labels visible. nCol then moves to 9.
                table.Cells.GetSubrangeAbsolute(nHeaderRow, nCol, nHeaderRow, nCol + 4).Merged = True
                nCol += 5
                ' Columns 9, 10 and 11 are single-level headers, so each is merged vertically.
                ' nCol then moves to 12 for the product blocks.
                table.Cells.GetSubrangeAbsolute(nHeaderRow, nCol, nHeaderRow + 1, nCol).Merged = True
                table.Cells.GetSubrangeAbsolute(nHeaderRow, nCol + 1, nHeaderRow + 1, nCol + 1).Merged = True
                table.Cells.GetSubrangeAbsolute(nHeaderRow, nCol + 2, nHeaderRow + 1, nCol + 2).Merged = True

                nCol += 3
                ' Each product name is merged across its three columns on row 5, mirroring the
                ' header loop above.
                For Each RowProduct As DataRow In ds1.Tables("Products").Rows
                    table.Cells.GetSubrangeAbsolute(nHeaderRow, nCol, nHeaderRow, nCol + 2).Merged = True
                    nCol += 3

                    Application.DoEvents()
                Next RowProduct

                ' Styles are applied only after the merges, and only to the top-left cell of each
                ' merged area plus the row 6 sub-label cells.
                nCol = 0
                table.Cells(nHeaderRow, nCol).Style = styleDetail_LC
                table.Cells(nHeaderRow, nCol + 1).Style = styleDetail_LC
                table.Cells(nHeaderRow, nCol + 2).Style = styleDetail_LC
                table.Cells(nHeaderRow, nCol + 3).Style = styleDetail_LC_WrapText
                table.Cells(nHeaderRow, nCol + 4).Style = styleDetail_LC
                table.Cells(nHeaderRow + 1, nCol + 4).Style = styleDetail_LC
                table.Cells(nHeaderRow + 1, nCol + 5).Style = styleDetail_LC
                table.Cells(nHeaderRow + 1, nCol + 6).Style = styleDetail_LC
                table.Cells(nHeaderRow + 1, nCol + 7).Style = styleDetail_LC
                table.Cells(nHeaderRow + 1, nCol + 8).Style = styleDetail_LC
                table.Cells(nHeaderRow, nCol + 9).Style = styleDetail_LC
                table.Cells(nHeaderRow, nCol + 10).Style = styleDetail_LC_Move_WrapText
                table.Cells(nHeaderRow, nCol + 11).Style = styleDetail_LC_New_WrapText

                nCol += 12
                ' Product name cells are blue; their three sub-label cells are yellow.
                For Each RowProduct As DataRow In ds1.Tables("Products").Rows
                    table.Cells(nHeaderRow, nCol).Style = styleDetail_LC
                    table.Cells(nHeaderRow + 1, nCol).Style = styleDetail_LC_Move
                    table.Cells(nHeaderRow + 1, nCol + 1).Style = styleDetail_LC_Move
                    table.Cells(nHeaderRow + 1, nCol + 2).Style = styleDetail_LC_Move
                    nCol += 3

                    Application.DoEvents()
                Next RowProduct


                ' Salesman rows start at row 7, directly under the two header rows. nStartRow
                ' marks the first data row for the range styles and SUM formulas below.
                nRow = 7
                nCol = 0
                Dim nStartRow As Integer = nRow
                Dim nCounter As Integer = 0
                Dim xSalesName As String
                ' These variables are declared outside the salesman loop and reused for every
                ' salesman. Only nTotalCustomer, nAmountCustomer and nTotalSKU are written to
                ' cells; xCustomerNo is never read here.
                Dim xCustomerNo As String, nTotalCustomer As Integer, nTotalSKU As Integer, nAmountCustomer As Double
                ' One sheet row per salesman in Salesman_Summary. The same salesman list is
                ' written on every date sheet, whatever that salesman sold on the date.
                For Each RowSalesman As DataRow In ds.Tables("Salesman_Summary").Rows

                    xSalesNo = CV.String(RowSalesman.Item("SalesNo"))
                    ' Shows the date and salesman being processed; the DoEvents calls in the loops
                    ' let the label repaint.
                    work.Text = xTransactionDate & " ==> " & xSalesNo

                    ' The three variables passed first are then written to columns 3, 8 and 6, so
                    ' this call is what supplies those values for the salesman and date.
                    cls.Get_Data(nTotalCustomer, nAmountCustomer, nTotalSKU, xSalesNo, xTransactionDate, xFromInvoice)

                    nCol = 0
                    nCounter += 1

                    ' nCounter numbers the rows from 1. After the loop it equals the salesman
                    ' count, which is the divisor of the average row.
                    table.Cells(nRow, nCol).Value = nCounter
                    table.Cells(nRow, nCol + 1).Value = xSalesNo
                    table.Cells(nRow, nCol + 2).Value = CV.String(RowSalesman.Item("SalesName"))
                    table.Cells(nRow, nCol + 3).Value = nTotalCustomer
                    'create ร้านเยี่ยม
                    table.Cells(nRow, nCol + 4).Value = cls.Get_TotalCustomerVisit(xSalesNo, xTransactionDate, xFromInvoice)
                    ' create ร้านซื้อ
                    table.Cells(nRow, nCol + 5).Value = cls.Get_TotalCustomerInvoice(xSalesNo, xTransactionDate, xFromInvoice)
                    ' Column 6 receives nTotalSKU from Get_Data, while column 7 gets its value
                    ' from a separate Get_TotalSKU query.
                    table.Cells(nRow, nCol + 6).Value = nTotalSKU
                    table.Cells(nRow, nCol + 7).Value = cls.Get_TotalSKU(xSalesNo, xTransactionDate, xFromInvoice)
                    table.Cells(nRow, nCol + 8).Value = nAmountCustomer
                    table.Cells(nRow, nCol + 9).Value = cls.Get_TotalSuccessful(xSalesNo, xTransactionDate, xFromInvoice)
                    ' The address of this row's column 3 cell. It is the shared denominator of
                    ' both ratios, so a row with zero customers shows 0 instead of dividing by
                    ' zero.
                    Dim xCustomer_TotalColumn As String = table.Cells.GetSubrangeAbsolute(nRow, nTotalCustomerColumn, nRow, nTotalCustomerColumn).ToString()
                    ' Column 10 is column 9 divided by column 3. On the first data row, row 7
                    ' (Excel row 8), this is IF(D8>0,(J8/D8),0), formatted later as a percentage.
                    table.Cells(nRow, nCol + 10).Formula = "=IF(" & xCustomer_TotalColumn & ">0,(" & table.Cells.GetSubrangeAbsolute(nRow, nSuccessfulColumn, nRow, nSuccessfulColumn).ToString() & "/" & xCustomer_TotalColumn & "),0)"
                    ' Column 11 is column 5 divided by column 3, by the same IF guard.
                    table.Cells(nRow, nCol + 11).Formula = "=IF(" & xCustomer_TotalColumn & ">0,(" & table.Cells.GetSubrangeAbsolute(nRow, nTotalCustomerInvoiceColumn, nRow, nTotalCustomerInvoiceColumn).ToString() & "/" & xCustomer_TotalColumn & "),0)"


                    nCol += 12

                    Dim xItemCode As String
                    ' Per product, writes the count, the quantity and the amount in the same
                    ' column order as the header blocks.
                    For Each RowProducts As DataRow In ds1.Tables("Products").Rows
                        xItemCode = CV.String(RowProducts.Item("ItemCode"))

                        ' The count column is the invoice count minus the return count for this
                        ' item, so it can be negative or zero.
                        table.Cells(nRow, nCol).Value = cls.Get_TotalInvoice_Product(xSalesNo, xTransactionDate, xItemCode, xFromInvoice) - _
                                                        cls.Get_TotalReturn_Product(xSalesNo, xTransactionDate, xItemCode, xFromInvoice)

                        Dim nQty1 As Integer, nQty2 As Integer, nBaseQty As Integer, nAmount As Double
                        ' Called with the three quantity variables and the amount first; the
                        ' branch below and the amount column read them afterwards.
                        cls.Get_TotalQuantity_Product(nQty1, nQty2, nBaseQty, nAmount, xSalesNo, xTransactionDate, xItemCode, xFromInvoice)

                        ' A zero or negative quantity skips unit formatting and is written as a
                        ' plain number. Abs lets negative quantities take the formatted path too.
                        If Math.Abs(nQty1) > 0 Then
                            ' With the smallest-unit box ticked, the quantity is the single number
                            ' nQty1; otherwise it becomes text made from two unit counts.
                            If chbSmallestUnit.Checked = True Then
                                table.Cells(nRow, nCol + 1).Value = nQty1
                            Else
                                ' Builds text such as "3 <default unit> 5 <unit 1>" from nQty2 = 3
                                ' and nBaseQty = 5. If nQty2 is 0 only the second part appears; if
                                ' both are 0 the cell is empty text even though nQty1 is not zero.
                                Dim xQtyUnit As String = ""
                                Dim xUnit As String = cls.Get_UnitName_Default(xItemCode)
                                Dim xLUnit As String = cls.Get_UnitName_1(xItemCode)

                                If Math.Abs(nQty2) > 0 Then
                                    xQtyUnit = xQtyUnit & nQty2 & " " & xUnit
                                End If
                                If Math.Abs(nBaseQty) > 0 Then
                                    If xQtyUnit.Length > 0 Then xQtyUnit = xQtyUnit & " "
                                    xQtyUnit = xQtyUnit & nBaseQty & " " & xLUnit
                                End If
                                table.Cells(nRow, nCol + 1).Value = xQtyUnit
                            End If
                        Else
                            ' Writes the zero quantity as a number, so the cell is never left
                            ' blank.
                            table.Cells(nRow, nCol + 1).Value = nQty1
                        End If

                        table.Cells(nRow, nCol + 2).Value = nAmount

                        nCol += 3

                        Application.DoEvents()
                    Next RowProducts

                    ' nRow ends one past the last salesman row, which is where the total row is
                    ' written.
                    nRow += 1
                    Application.DoEvents()
                Next RowSalesman

                nCol = 0
                ' Styles whole column ranges from the first to the last salesman row. With no
                ' salesmen, nRow - 1 is less than nStartRow.
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol, nRow - 1, nCol).Style = styleDetail_L2R
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 1, nRow - 1, nCol + 1).Style = styleDetail_L
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 2, nRow - 1, nCol + 2).Style = styleDetail_L
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 3, nRow - 1, nCol + 3).Style = styleDetail_L2WC_B
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 4, nRow - 1, nCol + 4).Style = styleDetail_C
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 5, nRow - 1, nCol + 5).Style = styleDetail_C
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 6, nRow - 1, nCol + 6).Style = styleDetail_C
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 7, nRow - 1, nCol + 7).Style = styleDetail_C
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 8, nRow - 1, nCol + 8).Style = styleDetail_L2WC_B
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 9, nRow - 1, nCol + 9).Style = styleDetail_C
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 10, nRow - 1, nCol + 10).Style = styleDetail_L2WC_NotMove_B
                table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 11, nRow - 1, nCol + 11).Style = styleDetail_L2WC_New_B

                ' Product columns in the salesman rows: count and quantity in the right-aligned
                ' body style, amount filled yellow.
                nCol += 12
                For Each RowProducts As DataRow In ds1.Tables("Products").Rows
                    table.Cells.GetSubrangeAbsolute(nStartRow, nCol, nRow - 1, nCol).Style = styleDetail_C
                    table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 1, nRow - 1, nCol + 1).Style = styleDetail_C
                    table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 2, nRow - 1, nCol + 2).Style = styleDetail_L2WC_Move_B

                    nCol += 3

                    Application.DoEvents()
                Next RowProducts


                'write total
                nCol = 0
                ' The total row label goes in column 1; columns 1 and 2 are merged further down.
                table.Cells(nRow, nCol + 1).Value = "รวม"
                ' Columns 3 to 9 are summed over the salesman rows, for example SUM of D8 to D12
                ' for five salesmen starting at row 7.
                table.Cells(nRow, nCol + 3).Formula = "=SUM(" & table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 3, nRow - 1, nCol + 3).ToString() & ")"
                table.Cells(nRow, nCol + 4).Formula = "=SUM(" & table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 4, nRow - 1, nCol + 4).ToString() & ")"
                table.Cells(nRow, nCol + 5).Formula = "=SUM(" & table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 5, nRow - 1, nCol + 5).ToString() & ")"
                table.Cells(nRow, nCol + 6).Formula = "=SUM(" & table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 6, nRow - 1, nCol + 6).ToString() & ")"
                table.Cells(nRow, nCol + 7).Formula = "=SUM(" & table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 7, nRow - 1, nCol + 7).ToString() & ")"
                table.Cells(nRow, nCol + 8).Formula = "=SUM(" & table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 8, nRow - 1, nCol + 8).ToString() & ")"
                table.Cells(nRow, nCol + 9).Formula = "=SUM(" & table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 9, nRow - 1, nCol + 9).ToString() & ")"
                ' Columns 10 and 11 on the total row are not summed. They repeat the row-level
                ' ratios using the summed columns on this row, so they give a ratio of totals
                ' rather than a sum of ratios.
                Dim xCustomer_TotalColumn_sumForumla As String = table.Cells.GetSubrangeAbsolute(nRow, nTotalCustomerColumn, nRow, nTotalCustomerColumn).ToString()
                table.Cells(nRow, nCol + 10).Formula = "=IF(" & xCustomer_TotalColumn_sumForumla & ">0,(" & table.Cells.GetSubrangeAbsolute(nRow, nSuccessfulColumn, nRow, nSuccessfulColumn).ToString() & "/" & xCustomer_TotalColumn_sumForumla & "),0)"
                table.Cells(nRow, nCol + 11).Formula = "=IF(" & xCustomer_TotalColumn_sumForumla & ">0,(" & table.Cells.GetSubrangeAbsolute(nRow, nTotalCustomerInvoiceColumn, nRow, nTotalCustomerInvoiceColumn).ToString() & "/" & xCustomer_TotalColumn_sumForumla & "),0)"


                ' Per product on the total row, the count and amount are SUM formulas, while the
                ' quantity is queried for the whole branch because a text quantity cannot be
                ' summed.
                nCol += 12
                For Each RowProducts As DataRow In ds1.Tables("Products").Rows
                    Dim xItemCode As String = CV.String(RowProducts.Item("ItemCode"))

                    ' The count total is formatted as a whole number.
                    table.Cells(nRow, nCol).Formula = "=SUM(" & table.Cells.GetSubrangeAbsolute(nStartRow, nCol, nRow - 1, nCol).ToString() & ")"
                    table.Cells(nRow, nCol).Style.NumberFormat = "#,##0"

                    Dim nQty1 As Integer, nQty2 As Integer, nBaseQty As Integer
                    ' Queries the branch total for this date and item rather than adding up the
                    ' salesman cells. It uses the same unit-text rules as the salesman rows.
                    cls.Get_TotalQuantity_Product_All(nQty1, nQty2, nBaseQty, xBranchCode, xTransactionDate, xItemCode, xFromInvoice)

                    If Math.Abs(nQty1) > 0 Then
                        If chbSmallestUnit.Checked = True Then
                            table.Cells(nRow, nCol + 1).Value = nQty1
                        Else
                            Dim xQtyUnit As String = ""
                            Dim xUnit As String = cls.Get_UnitName_Default(xItemCode)
                            Dim xLUnit As String = cls.Get_UnitName_1(xItemCode)

                            If Math.Abs(nQty2) > 0 Then
                                xQtyUnit = xQtyUnit & nQty2 & " " & xUnit
                            End If
                            If Math.Abs(nBaseQty) > 0 Then
                                If xQtyUnit.Length > 0 Then xQtyUnit = xQtyUnit & " "
                                xQtyUnit = xQtyUnit & nBaseQty & " " & xLUnit
                            End If
                            table.Cells(nRow, nCol + 1).Value = xQtyUnit
                        End If
                    Else
                        table.Cells(nRow, nCol + 1).Value = nQty1
                    End If
                    ' The total quantity cell gets its style here, because the later styling loop
                    ' assigns the same style again.
                    table.Cells(nRow, nCol + 1).Style = styleDetail_LC_Qty

                    ' The amount total is a SUM over the salesman rows, filled yellow and
                    ' formatted with two decimals.
                    table.Cells(nRow, nCol + 2).Formula = "=SUM(" & table.Cells.GetSubrangeAbsolute(nStartRow, nCol + 2, nRow - 1, nCol + 2).ToString() & ")"
                    table.Cells(nRow, nCol + 2).Style = styleDetail_L2WC_Move
                    table.Cells(nRow, nCol + 2).Style.NumberFormat = "#,##0.00"

                    nCol += 3

                    Application.DoEvents()
                Next RowProducts


                'write avg
                nCol = 0
                ' Merges columns 1 and 2 of the total row so the label spans both.
                table.Cells.GetSubrangeAbsolute(nRow, nCol + 1, nRow, nCol + 2).Merged = True
                ' The average row sits directly below the total row, and its formulas look back
                ' one row with nRow - 1.
                nRow += 1
                nCol = 0
                table.Cells(nRow, nCol + 1).Value = "เฉลี่ยต่อ Sales"
                ' Each average is the total-row cell divided by nCounter written as a literal, for
                ' example D13/5 for five salesmen. Columns 10 and 11 and each product's quantity
                ' column get no average.
                table.Cells(nRow, nCol + 3).Formula = "=(" & table.Cells.GetSubrangeAbsolute(nRow - 1, nCol + 3, nRow - 1, nCol + 3).ToString() & "/" & nCounter.ToString() & ")"
                table.Cells(nRow, nCol + 4).Formula = "=(" & table.Cells.GetSubrangeAbsolute(nRow - 1, nCol + 4, nRow - 1, nCol + 4).ToString() & "/" & nCounter.ToString() & ")"
                table.Cells(nRow, nCol + 5).Formula = "=(" & table.Cells.GetSubrangeAbsolute(nRow - 1, nCol + 5, nRow - 1, nCol + 5).ToString() & "/" & nCounter.ToString() & ")"
                table.Cells(nRow, nCol + 6).Formula = "=(" & table.Cells.GetSubrangeAbsolute(nRow - 1, nCol + 6, nRow - 1, nCol + 6).ToString() & "/" & nCounter.ToString() & ")"
                table.Cells(nRow, nCol + 7).Formula = "=(" & table.Cells.GetSubrangeAbsolute(nRow - 1, nCol + 7, nRow - 1, nCol + 7).ToString() & "/" & nCounter.ToString() & ")"
                table.Cells(nRow, nCol + 8).Formula = "=(" & table.Cells.GetSubrangeAbsolute(nRow - 1, nCol + 8, nRow - 1, nCol + 8).ToString() & "/" & nCounter.ToString() & ")"
                table.Cells(nRow, nCol + 9).Formula = "=(" & table.Cells.GetSubrangeAbsolute(nRow - 1, nCol + 9, nRow - 1, nCol + 9).ToString() & "/" & nCounter.ToString() & ")"

                nCol += 12
                For Each RowProducts As DataRow In ds1.Tables("Products").Rows
                    ' Product count and amount averages are formatted as whole numbers and two
                    ' decimals respectively.
                    table.Cells(nRow, nCol).Formula = "=(" & table.Cells.GetSubrangeAbsolute(nRow - 1, nCol, nRow - 1, nCol).ToString() & "/" & nCounter.ToString() & ")"
                    table.Cells(nRow, nCol).Style = styleDetail_LR
                    table.Cells(nRow, nCol).Style.NumberFormat = "#,##0"

                    table.Cells(nRow, nCol + 2).Formula = "=(" & table.Cells.GetSubrangeAbsolute(nRow - 1, nCol + 2, nRow - 1, nCol + 2).ToString() & "/" & nCounter.ToString() & ")"
                    table.Cells(nRow, nCol + 2).Style = styleDetail_L2WC_Move
                    table.Cells(nRow, nCol + 2).Style.NumberFormat = "#,##0.00"

                    nCol += 3

                    Application.DoEvents()
                Next RowProducts

                'write %
                nCol = 0
                ' Merges the label cells of the average row in the same way as the total row.
                table.Cells.GetSubrangeAbsolute(nRow, nCol + 1, nRow, nCol + 2).Merged = True

                ' Walks every data row plus the total and average rows to set number formats. Only
                ' the last two rows also get the bold summary styles.
                For nR As Integer = nStartRow To nRow
                    ' nRow - 1 is the total row and nRow is the average row, so this branch styles
                    ' exactly those two rows.
                    If nR >= nRow - 1 Then
                        nCol = 0
                        table.Cells(nR, nCol + 1).Style = styleDetail_LR
                        table.Cells(nR, nCol + 3).Style = styleDetail_L2WC
                        table.Cells(nR, nCol + 4).Style = styleDetail_LC_Qty
                        table.Cells(nR, nCol + 5).Style = styleDetail_LC_Qty
                        table.Cells(nR, nCol + 6).Style = styleDetail_LC_Qty
                        table.Cells(nR, nCol + 7).Style = styleDetail_LC_Qty
                        table.Cells(nR, nCol + 8).Style = styleDetail_L2WC
                        table.Cells(nR, nCol + 9).Style = styleDetail_LC_Qty
                        table.Cells(nR, nCol + 10).Style = styleDetail_L2WC_NotMove
                        table.Cells(nR, nCol + 11).Style = styleDetail_L2WC_New

                        ' Summary-row product cells: count and quantity are right-aligned bold,
                        ' and the amount is filled yellow.
                        nCol += 12
                        For Each RowProducts As DataRow In ds1.Tables("Products").Rows
                            table.Cells(nR, nCol).Style = styleDetail_LC_Qty
                            table.Cells(nR, nCol + 1).Style = styleDetail_LC_Qty
                            table.Cells(nR, nCol + 2).Style = styleDetail_L2WC_Move

                            nCol += 3

                            Application.DoEvents()
                        Next RowProducts

                        ' Number formats are set after the styles because assigning a style
                        ' replaces the cell's format. Columns 10 and 11 are shown as percentages,
                        ' so a ratio of 0.25 displays as 25.00%.
                        nCol = 0
                        table.Cells(nR, nCol + 3).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 4).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 5).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 6).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 7).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 8).Style.NumberFormat = "#,##0.00"
                        table.Cells(nR, nCol + 9).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 10).Style.NumberFormat = "#,##0.00%"
                        table.Cells(nR, nCol + 11).Style.NumberFormat = "#,##0.00%"

                        nCol += 12
                        For Each RowProducts As DataRow In ds1.Tables("Products").Rows
                            table.Cells(nR, nCol).Style.NumberFormat = "#,##0"
                            table.Cells(nR, nCol + 2).Style.NumberFormat = "#,##0.00"

                            nCol += 3

                            Application.DoEvents()
                        Next RowProducts
                    Else
                        ' Salesman rows keep the range styles applied earlier and receive only
                        ' number formats, using the same column rules as the summary rows.
                        nCol = 0
                        table.Cells(nR, nCol + 3).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 4).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 5).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 6).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 7).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 8).Style.NumberFormat = "#,##0.00"
                        table.Cells(nR, nCol + 9).Style.NumberFormat = "#,##0"
                        table.Cells(nR, nCol + 10).Style.NumberFormat = "#,##0.00%"
                        table.Cells(nR, nCol + 11).Style.NumberFormat = "#,##0.00%"

                        nCol += 12
                        For Each RowProducts As DataRow In ds1.Tables("Products").Rows
                            table.Cells(nR, nCol).Style.NumberFormat = "#,##0"
                            table.Cells(nR, nCol + 2).Style.NumberFormat = "#,##0.00"

                            nCol += 3

                            Application.DoEvents()
                        Next RowProducts
                    End If

                    Application.DoEvents()
                Next nR

                ' Leaves two blank rows between the average row and the footnotes.
                nRow += 3

                ' Eight footnote lines are written in column 0 from this row down.
                table.Cells(nRow, 0).Value = "** ก่อนดูรายงานควรเซฟลูกค้า New เข้าระบบให้หมดก่อน เพราะจะมีผลต่อการนับร้านค้าในรายงาน"
                table.Cells(nRow + 1, 0).Value = "** ร้านเยี่ยม จะนับตามเข้าจริง(ถ้าซ้ำในวันเดียวกัน จะนับแค่ 1)"
                table.Cells(nRow + 2, 0).Value = "** ร้านซื้อ ถ้าซ้ำจะนับแค่ 1"
                table.Cells(nRow + 3, 0).Value = "** ความสมบูรณ์ร้านค้า ต้องมีชื่อ, ที่อยู่, เบอร์โทร(10 digits) และรูปถ่าย ถึงจะนับเป็น 1 ร้านสมบูรณ์"
                table.Cells(nRow + 4, 0).Value = "** ลูกค้ารหัสที่ขึ้นต้นด้วย X จะไม่นับ ร้านเยี่ยม,ร้านซื้อ,บิล และ SKU (แต่จำนวนและยอดขาย จะนับปกติ)"
                table.Cells(nRow + 5, 0).Value = "** ยอดทั้งหมดถูกหักรับคืนแล้ว"
                table.Cells(nRow + 6, 0).Value = "** [ดูตอนสิ้นทริป]  %ความสมบูรณ์ร้านค้า = (จำนวนร้านค้าสมบูรณ์ / จำนวนร้านค้าครอบคลุม) x 100"
                table.Cells(nRow + 7, 0).Value = "** [ดูตอนสิ้นทริป]  %Effective Call = (จำนวนร้านซื้อ / จำนวนร้านค้าครอบคลุม) x 100"
                ' Only the last two footnote lines get coloured text.
                table.Cells(nRow + 6, 0).Style = styleDetail_Red
                table.Cells(nRow + 7, 0).Style = styleDetail_Green


                nCol = 0
                ' Column width is in 1/256 of a character width, so (100 / 20) × 256 = 1280, which
                ' is 5 characters.
                table.Columns(nCol).Width = (100 / 20.0F) * 256
                table.Columns(nCol + 1).Width = (140 / 20.0F) * 256
                table.Columns(nCol + 2).Width = (600 / 20.0F) * 256
                table.Columns(nCol + 3).Width = (240 / 20.0F) * 256

                table.Columns(nCol + 4).Width = (200 / 20.0F) * 256
                table.Columns(nCol + 5).Width = (200 / 20.0F) * 256
                table.Columns(nCol + 6).Width = (200 / 20.0F) * 256
                table.Columns(nCol + 7).Width = (200 / 20.0F) * 256
                table.Columns(nCol + 8).Width = (300 / 20.0F) * 256
                table.Columns(nCol + 9).Width = (200 / 20.0F) * 256
                ' Column 9 is hidden but keeps its values, which the column 10 formulas still
                ' read.
                table.Columns(nCol + 9).Hidden = True
                table.Columns(nCol + 10).Width = (300 / 20.0F) * 256
                table.Columns(nCol + 11).Width = (300 / 20.0F) * 256

                nCol += 12
                ' Each product block is widened in the same column order as the header.
                For Each RowProducts As DataRow In ds1.Tables("Products").Rows
                    table.Columns(nCol).Width = (200 / 20.0F) * 256
                    table.Columns(nCol + 1).Width = (300 / 20.0F) * 256
                    table.Columns(nCol + 2).Width = (300 / 20.0F) * 256

                    nCol += 3

                    Application.DoEvents()
                Next RowProducts

                ' Advances the progress bar once per finished date sheet.
                progress.Value += 1
                Application.DoEvents()
            Next RowDate

            ' The output folder sits under the application's startup path and is created on first
            ' use.
            If Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") = False Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' The save has its own handler, so a save failure is reported with its own caption and
            ' leaves the result False.
            Try
                ' The file name is fixed, so each run writes to the same path.
                excelFile.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\72M_F1.xlsx")
                MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)

                generate_72M_Excel_Report = True
            Catch ex As Exception
                ' A failed save shows the exception message; the Finally block then skips opening
                ' the file.
                generate_72M_Excel_Report = False
                MessageBox.Show(ex.Message, "excelFile.SaveXlsx", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Opens the saved workbook with the program associated with .xlsx, but only after
                ' a successful save.
                If generate_72M_Excel_Report = True Then
                    Process.Start(Application.StartupPath & "\REPORT_EXCEL\72M_F1.xlsx")
                End If
            End Try

        Catch ex As Exception
            ' Any failure while loading data or building sheets lands here, and the function still
            ' returns False from its first line.
            MessageBox.Show(ex.Message, "generate_Excel_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


#End Region

End Class
