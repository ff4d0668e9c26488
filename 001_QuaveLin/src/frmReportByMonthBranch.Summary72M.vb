' Builds one landscape worksheet per branch inside the GemBox workbook passed in, summarising each
' salesman's figures for the period plus per-product sales. A long run of cell styles is prepared
' first. A two-row header is then written with twelve fixed columns followed by a three-column
' block (bills, quantity, amount) for each row of the Products table in dsItem. Each row of the
' Salesman_Summary table in dsData becomes one data row whose numbers come from calls on a Report
' instance, after which a totals row, a per-salesman average row, number formats, footnotes and
' column widths are added. Every product loop walks the same Products rows in the same order, so a
' product's block keeps the same column position across the header, data, totals and formatting
' passes.
Imports GemBox.Spreadsheet

Partial Public Class frmReportByMonthBranch
    Inherits System.Windows.Forms.Form

#Region "Excel Report Summaryed"
    ''' <summary>
    ''' Adds the summary sheet to excelFile and returns True when every step finishes. Any exception
    ''' is shown in a message box and False is returned, and the sheet stays in the workbook with
    ''' whatever had been written so far. The date and invoice arguments go unchanged to every
    ''' Report lookup, while xBranchCode names the sheet and drives the branch-wide product quantity
    ''' totals.
    ''' </summary>
    Private Function generate_72M_Excel_Report_Summary(ByRef excelFile As GemBox.Spreadsheet.ExcelFile _
                                               , ByVal dsItem As DataSet, ByVal dsData As DataSet _
                                               , ByVal xBranchCode As String, ByVal xBranchName As String _
                                               , ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Boolean

        ' Set before the Try so that the Catch path falls through to the final Return with False.
        result = False

        ' One Report instance serves every lookup below, several calls per salesman and several
        ' per product, so run time grows with salesmen times products.
        Dim oRptx As New Report

        '''''''''''''''''''''''''''''''''''''''''''''''
        ' Create New Excel file (Sheet)
        '''''''''''''''''''''''''''''''''''''''''''''''
        Try

            ' Title style for the company line and the report title. Weight 700 is bold, and
            ' GemBox counts font size in twentieths of a point, so 28 * 10 gives 14 point.
            Dim oStyleTitle As New GemBox.Spreadsheet.CellStyle()

            With oStyleTitle
                .Font.Weight = 700
                .Font.Size = 28 * 10
            End With

            ' Bold only, used for the branch name and date-range lines in rows 1 and 2.
            Dim oStyleTitleList As New GemBox.Spreadsheet.CellStyle()

            With oStyleTitleList
                .Font.Weight = 700
            End With

            ' Bold boxed style, given to the per-product bill cells of the totals and average
            ' rows.
            Dim oStyleGrid As New GemBox.Spreadsheet.CellStyle()

            With oStyleGrid
                .Font.Weight = 700
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' Normal-weight (400) boxed style for the salesman code and name columns.
            Dim oStyleCell_Data As New GemBox.Spreadsheet.CellStyle()

            With oStyleCell_Data
                .Font.Weight = 400
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' Centred boxed style used for the running number in column 0.
            Dim oStyleCell_Qty As New GemBox.Spreadsheet.CellStyle()

            With oStyleCell_Qty
                .Font.Weight = 400
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' Right-aligned boxed style for the plain numeric data columns.
            Dim oStyleCell_Amt As New GemBox.Spreadsheet.CellStyle()

            With oStyleCell_Amt
                .Font.Weight = 400
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' The styles from here to the _Sum ones vary weight, fill and alignment: the plain
            ' ones are bold and centred for header cells, _Text ones add wrapping, _Qty ones are
            ' bold and right-aligned for summary rows, and _Amt ones are normal weight and
            ' right-aligned for data columns.
            Dim xStyleInvoice As New GemBox.Spreadsheet.CellStyle()

            With xStyleInvoice
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightBlue, System.Drawing.Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleSO As New GemBox.Spreadsheet.CellStyle()

            With xStyleSO
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightYellow, System.Drawing.Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleCN As New GemBox.Spreadsheet.CellStyle()

            With xStyleCN
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightSalmon, System.Drawing.Color.LightSalmon)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleCA As New GemBox.Spreadsheet.CellStyle()

            With xStyleCA
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightGreen, System.Drawing.Color.LightGreen)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' WrapText is set in the initializer and the With block adds the rest, so long header
            ' captions fold onto several lines within the column width.
            Dim xStyleInvoice_Text As New GemBox.Spreadsheet.CellStyle() With {.WrapText = True}

            With xStyleInvoice_Text
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightBlue, System.Drawing.Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleSO_Text As New GemBox.Spreadsheet.CellStyle() With {.WrapText = True}

            With xStyleSO_Text
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightSalmon, System.Drawing.Color.LightSalmon)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleCN_Text As New GemBox.Spreadsheet.CellStyle() With {.WrapText = True}

            With xStyleCN_Text
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightGreen, System.Drawing.Color.LightGreen)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .VerticalAlignment = VerticalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' Bold right-aligned filled style, used for the summary cells of columns 3 and 8 and
            ' for several totals.
            Dim xStyleInvoice_Qty As New GemBox.Spreadsheet.CellStyle()

            With xStyleInvoice_Qty
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightBlue, System.Drawing.Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleSO_Qty As New GemBox.Spreadsheet.CellStyle()

            With xStyleSO_Qty
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightYellow, System.Drawing.Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleCN_Qty As New GemBox.Spreadsheet.CellStyle()

            With xStyleCN_Qty
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightSalmon, System.Drawing.Color.LightSalmon)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleCA_Qty As New GemBox.Spreadsheet.CellStyle()

            With xStyleCA_Qty
                .Font.Weight = 700
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightGreen, System.Drawing.Color.LightGreen)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' Normal-weight filled styles, applied to whole data column ranges after the salesman
            ' loop.
            Dim xStyleInvoice_Amt As New GemBox.Spreadsheet.CellStyle()

            With xStyleInvoice_Amt
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightBlue, System.Drawing.Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleSO_Amt As New GemBox.Spreadsheet.CellStyle()

            With xStyleSO_Amt
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightYellow, System.Drawing.Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleCN_Amt As New GemBox.Spreadsheet.CellStyle()

            With xStyleCN_Amt
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightSalmon, System.Drawing.Color.LightSalmon)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleCA_Amt As New GemBox.Spreadsheet.CellStyle()

            With xStyleCA_Amt
                .FillPattern.SetPattern(FillPatternStyle.Solid, System.Drawing.Color.LightGreen, System.Drawing.Color.LightGreen)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' Bold boxed right-aligned style without fill, used widely on the totals and average
            ' rows.
            Dim xStyleInvoice_Sum As New GemBox.Spreadsheet.CellStyle()

            With xStyleInvoice_Sum
                .Font.Weight = 700
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            Dim xStyleSO_Sum As New GemBox.Spreadsheet.CellStyle()

            With xStyleSO_Sum
                .Font.Weight = 700
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
                .Borders.SetBorders(MultipleBorders.Outside, System.Drawing.Color.Black, LineStyle.Thin)
            End With

            ' Coloured note text for the two footnotes that define the percentage columns. Salmon
            ' and Green echo the fills given to columns 10 and 11.
            Dim xStyleCN_Mark As New GemBox.Spreadsheet.CellStyle()

            With xStyleCN_Mark
                .Font.Weight = 400
                .Font.Color = System.Drawing.Color.Salmon
                .HorizontalAlignment = HorizontalAlignmentStyle.Left
            End With

            Dim xStyleCA_Mark As New GemBox.Spreadsheet.CellStyle()

            With xStyleCA_Mark
                .Font.Weight = 400
                .Font.Color = System.Drawing.Color.Green
                .HorizontalAlignment = HorizontalAlignmentStyle.Left
            End With

            ' Create Worksheet with data
            Dim oExcelWS As GemBox.Spreadsheet.ExcelWorksheet

            ' The sheet name is built from the branch code. An exception raised while adding it
            ' lands in the Catch below.
            oExcelWS = excelFile.Worksheets.Add("Branch " & xBranchCode)

            Dim xRowIndex As Short = 0
            Dim xColIndex As Short = 0

            ' Landscape printing, since the sheet widens by three columns for every product.
            oExcelWS.PrintOptions.Portrait = False
            ' Row 0 reads lblCompany.Text from the form, so this method relies on the form's
            ' controls and the UI thread.
            oExcelWS.Cells(0, 0).Value = lblCompany.Text

            oExcelWS.Cells(1, 0).Value = xBranchName

            ' The date range is formatted by CV.StringDDMMMYYYY with a space separator. Row 3
            ' stays empty as a spacer before the report title in row 4.
            oExcelWS.Cells(2, 0).Value = "ยอดขาย วันที่ : " & CV.StringDDMMMYYYY(xFromDate, " ") & " - " & CV.StringDDMMMYYYY(xToDate, " ")

            oExcelWS.Cells(4, 0).Value = "รายงานสรุปยอดขาย"

            ' The header occupies rows 5 and 6. Data rows start at row 7, which is hard-coded
            ' below and must move if the header grows.
            xRowIndex = 5
            xColIndex = 0

            ' Kept as the anchor for the header merges and styles after xRowIndex moves on.
            Dim xRowIndexFrom As Integer = xRowIndex

            oExcelWS.Cells(xRowIndex, xColIndex).Value = "ที่"

            oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = "Sales"
            oExcelWS.Cells(xRowIndex, xColIndex + 2).Value = "ชื่อพนักงานขาย"

            oExcelWS.Cells(xRowIndex, xColIndex + 3).Value = "ร้านครอบคลุม"

            ' Columns 3, 5 and 9 are remembered so that the ratio formulas in columns 10 and 11
            ' can build cell references from them.
            Dim xColIndexShop As Integer = xColIndex + 3

            oExcelWS.Cells(xRowIndex, xColIndex + 4).Value = "ยอดรวม"
            ' Column 4 carries the group caption in row 5, while row 6 carries its first
            ' sub-caption. The group caption is merged across columns 4 to 8 further down.
            oExcelWS.Cells(xRowIndex + 1, xColIndex + 4).Value = "ร้านเยี่ยม"

            Dim xColIndexInvoiceNo As Integer = xColIndex + 4

            oExcelWS.Cells(xRowIndex + 1, xColIndex + 5).Value = "ร้านซื้อ"

            Dim xColIndexCustomer As Integer = xColIndex + 5

            oExcelWS.Cells(xRowIndex + 1, xColIndex + 6).Value = "บิล"
            oExcelWS.Cells(xRowIndex + 1, xColIndex + 7).Value = "SKU"
            oExcelWS.Cells(xRowIndex + 1, xColIndex + 8).Value = "ยอดขาย"

            ' Columns 9, 10 and 11 each have a single caption spanning both header rows. Column 9
            ' is hidden later but still feeds the column 10 formula.
            oExcelWS.Cells(xRowIndex, xColIndex + 9).Value = "ความสมบูรณ์"
            Dim xColIndexSuccessful As Integer = xColIndex + 9

            oExcelWS.Cells(xRowIndex, xColIndex + 10).Value = "ความสมบูรณ์ร้านค้า"
            oExcelWS.Cells(xRowIndex, xColIndex + 11).Value = "Effective Call"

            ' Product blocks start at column 12. With two products, the blocks occupy 12 to 14 and
            ' 15 to 17, and xColIndex ends at 18.
            xColIndex = xColIndex + 12

            '' Create Table Headers
            For Each oRow As DataRow In dsItem.Tables("Products").Rows
                ' Each product writes its description in row 5 and the three sub-captions (bills,
                ' quantity, amount) in row 6.
                oExcelWS.Cells(xRowIndex, xColIndex).Value = CV.String(oRow("ItemDesc"))

                oExcelWS.Cells(xRowIndex + 1, xColIndex).Value = "บิล"
                oExcelWS.Cells(xRowIndex + 1, xColIndex + 1).Value = "จำนวน"
                oExcelWS.Cells(xRowIndex + 1, xColIndex + 2).Value = "ยอดขาย"

                xColIndex = xColIndex + 3
                ' DoEvents lets the form process pending messages between iterations, so the
                ' window keeps repainting during the long product and salesman loops. The same
                ' call appears in every loop of this method.
                Application.DoEvents()
            Next

            ' The title rows are merged from column 0 through xColIndex, the column just after the
            ' last product block; for two products that is 0 to 18.
            oExcelWS.Cells.GetSubrangeAbsolute(0, 0, 0, xColIndex).Merged = True 'Title
            oExcelWS.Cells.GetSubrangeAbsolute(1, 0, 1, xColIndex).Merged = True 'Title
            oExcelWS.Cells.GetSubrangeAbsolute(2, 0, 2, xColIndex).Merged = True 'Title
            oExcelWS.Cells.GetSubrangeAbsolute(4, 0, 4, xColIndex).Merged = True 'Title

            oExcelWS.Cells(0, 0).Style = oStyleTitle
            oExcelWS.Cells(1, 0).Style = oStyleTitleList
            oExcelWS.Cells(2, 0).Style = oStyleTitleList
            oExcelWS.Cells(4, 0).Style = oStyleTitle

            xColIndex = 0
            ' Columns 0 to 3 merge vertically over both header rows because they have no
            ' sub-caption.
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom, xColIndex, xRowIndexFrom + 1, xColIndex).Merged = True
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom, xColIndex + 1, xRowIndexFrom + 1, xColIndex + 1).Merged = True
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom, xColIndex + 2, xRowIndexFrom + 1, xColIndex + 2).Merged = True
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom, xColIndex + 3, xRowIndexFrom + 1, xColIndex + 3).Merged = True


            xColIndex = 4
            ' Column 4 in row 5 merges across five columns, 4 to 8, above the sub-captions written
            ' in row 6.
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom, xColIndex, xRowIndexFrom, xColIndex + 4).Merged = True

            xColIndex = xColIndex + 5
            ' xColIndex is now 9. Columns 9, 10 and 11 merge over both header rows, like columns 0
            ' to 3.
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom, xColIndex, xRowIndexFrom + 1, xColIndex).Merged = True
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom, xColIndex + 1, xRowIndexFrom + 1, xColIndex + 1).Merged = True
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom, xColIndex + 2, xRowIndexFrom + 1, xColIndex + 2).Merged = True

            xColIndex = xColIndex + 3

            For Each oRow As DataRow In dsItem.Tables("Products").Rows
                ' Only row 5 is merged per product, so the product description spans its three
                ' columns while the sub-captions stay separate.
                oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom, xColIndex, xRowIndexFrom, xColIndex + 2).Merged = True
                xColIndex = xColIndex + 3
                Application.DoEvents()
            Next

            xColIndex = 0
            ' Styles are applied after merging. The fixed header cells take the light-blue bold
            ' style, with wrapping variants for columns 3, 10 and 11.
            oExcelWS.Cells(xRowIndexFrom, xColIndex).Style = xStyleInvoice
            oExcelWS.Cells(xRowIndexFrom, xColIndex + 1).Style = xStyleInvoice
            oExcelWS.Cells(xRowIndexFrom, xColIndex + 2).Style = xStyleInvoice
            oExcelWS.Cells(xRowIndexFrom, xColIndex + 3).Style = xStyleInvoice_Text

            oExcelWS.Cells(xRowIndexFrom, xColIndex + 4).Style = xStyleInvoice
            oExcelWS.Cells(xRowIndexFrom + 1, xColIndex + 4).Style = xStyleInvoice
            oExcelWS.Cells(xRowIndexFrom + 1, xColIndex + 5).Style = xStyleInvoice
            oExcelWS.Cells(xRowIndexFrom + 1, xColIndex + 6).Style = xStyleInvoice
            oExcelWS.Cells(xRowIndexFrom + 1, xColIndex + 7).Style = xStyleInvoice
            oExcelWS.Cells(xRowIndexFrom + 1, xColIndex + 8).Style = xStyleInvoice

            oExcelWS.Cells(xRowIndexFrom, xColIndex + 9).Style = xStyleInvoice
            oExcelWS.Cells(xRowIndexFrom, xColIndex + 10).Style = xStyleSO_Text
            oExcelWS.Cells(xRowIndexFrom, xColIndex + 11).Style = xStyleCN_Text

            xColIndex = xColIndex + 12

            For Each oRow As DataRow In dsItem.Tables("Products").Rows

                ' Product descriptions take the blue header style and their three sub-captions the
                ' yellow one.
                oExcelWS.Cells(xRowIndexFrom, xColIndex).Style = xStyleInvoice
                oExcelWS.Cells(xRowIndexFrom + 1, xColIndex).Style = xStyleSO
                oExcelWS.Cells(xRowIndexFrom + 1, xColIndex + 1).Style = xStyleSO
                oExcelWS.Cells(xRowIndexFrom + 1, xColIndex + 2).Style = xStyleSO

                xColIndex = xColIndex + 3
                Application.DoEvents()
            Next

            '--- Shop Visit ---
            xRowIndex = 7
            ' Must match the header height: rows 5 and 6 are header, so data starts at 7.
            xColIndex = 0

            ' First data row, the lower bound of every SUM range and every formatting pass below.
            Dim xRowIndexFrom_Data As Integer = xRowIndex
            ' Counts processed salesmen. It supplies the running number in column 0 and, after the
            ' loop, the divisor written into the average row.
            Dim xSuccessful As Integer = 0
            ' Declared outside the loop, so each salesman's row shows whatever these variables
            ' hold after that salesman's Get_Data call.
            Dim xNetAmount As Double, xNetCustomer As Integer, xSKU As Integer

            For Each oSalesman As DataRow In dsData.Tables("Salesman_Summary").Rows

                Dim xSalesNo As String

                ' The salesman code goes in column 1 and is also the key passed to every Report
                ' lookup for this row.
                xSalesNo = CV.String(oSalesman("SalesNo"))

                ' Get_Data receives these three variables ahead of the salesman and filters.
                ' Whatever it leaves in xNetCustomer, xSKU and xNetAmount is written to columns 3,
                ' 6 and 8.
                oRptx.Get_Data(xNetCustomer, xNetAmount, xSKU, xSalesNo, xFromDate, xToDate, xFromInvoice)

                xColIndex = 0

                ' Incremented before writing, so the first salesman is numbered 1.
                xSuccessful = xSuccessful + 1

                oExcelWS.Cells(xRowIndex, xColIndex).Value = xSuccessful
                oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = xSalesNo
                oExcelWS.Cells(xRowIndex, xColIndex + 2).Value = CV.String(oSalesman("SalesName"))

                oExcelWS.Cells(xRowIndex, xColIndex + 3).Value = xNetCustomer '' ร้านครอบคลุม

                ' Columns 4, 5, 7 and 9 each come from a separate Report call with the same
                ' salesman, date range and invoice filter.
                oExcelWS.Cells(xRowIndex, xColIndex + 4).Value = oRptx.Get_TotalCustomerVisit_YYYYMM(xSalesNo, xFromDate, xToDate, xFromInvoice)  '' ร้านเยี่ยม
                oExcelWS.Cells(xRowIndex, xColIndex + 5).Value = oRptx.Get_TotalCustomerInvoice_YYYYMM(xSalesNo, xFromDate, xToDate, xFromInvoice)  ''ร้านซื้อ

                oExcelWS.Cells(xRowIndex, xColIndex + 6).Value = xSKU
                oExcelWS.Cells(xRowIndex, xColIndex + 7).Value = oRptx.Get_TotalSKU_YYYYMM(xSalesNo, xFromDate, xToDate, xFromInvoice)
                oExcelWS.Cells(xRowIndex, xColIndex + 8).Value = xNetAmount
                oExcelWS.Cells(xRowIndex, xColIndex + 9).Value = oRptx.Get_TotalSuccessful_YYYYMM(xSalesNo, xFromDate, xToDate, xFromInvoice)

                ' Writes an IF formula that divides column 9 by column 3 on this row and returns 0
                ' when column 3 is not above zero, so no coverage never divides by zero. For
                ' example, 30 complete shops over 40 covered gives 0.75, later shown as 75.00%.
                oExcelWS.Cells(xRowIndex, xColIndex + 10).Formula = ("=IF(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexShop, xRowIndex, xColIndexShop).ToString & ">0,(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexSuccessful, xRowIndex, xColIndexSuccessful).ToString & "/" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexShop, xRowIndex, xColIndexShop).ToString & "),0)")
                ' Same guard, dividing column 5 by column 3. For example, 10 buying shops over 40
                ' covered gives 0.25, shown as 25.00%.
                oExcelWS.Cells(xRowIndex, xColIndex + 11).Formula = ("=IF(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexShop, xRowIndex, xColIndexShop).ToString & ">0,(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexCustomer, xRowIndex, xColIndexCustomer).ToString & "/" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexShop, xRowIndex, xColIndexShop).ToString & "),0)")

                xColIndex = xColIndex + 12

                ' Inner pass over the same Products rows as the header, so each product's values
                ' land in the block whose caption matches.
                For Each oRow As DataRow In dsItem.Tables("Products").Rows
                    Dim xItemCode As String = CV.String(oRow("ItemCode"))

                    ' The bills cell holds the Report invoice count minus the Report return count
                    ' for this salesman and product.
                    oExcelWS.Cells(xRowIndex, xColIndex).Value = oRptx.Get_TotalInvoice_Product_YYYYMM(xSalesNo, xFromDate, xToDate, xItemCode, xFromInvoice) _
                                                                           - oRptx.Get_TotalReturn_Product_YYYYMM(xSalesNo, xFromDate, xToDate, xItemCode, xFromInvoice)

                    Dim xCheckSmall As Integer
                    Dim xBigQty As Integer, xMiddleQty As Integer
                    Dim xSalesAmt As Double

                    ' One call supplies, through its first four arguments, the quantity tested
                    ' below, two split quantities and the amount for this salesman and product.
                    oRptx.Get_TotalQuantity_Product_YYYYMM(xCheckSmall, xBigQty, xMiddleQty, xSalesAmt, xSalesNo, xFromDate, xToDate, xItemCode, xFromInvoice)

                    ' Math.Abs treats a negative net quantity the same as a positive one, so only
                    ' an exact zero skips the unit handling and writes 0.
                    If Math.Abs(xCheckSmall) > 0 Then
                        ' With chbSmallestUnit ticked the cell gets the number itself. Otherwise
                        ' it gets text built from the two split quantities and the unit names from
                        ' Report.
                        If chbSmallestUnit.Checked = True Then
                            oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = xCheckSmall     ''จำนวน
                        Else
                            Dim xStockText As String = ""
                            Dim xUnitSmall As String, xUnitMiddle As String

                            xUnitSmall = oRptx.Get_UnitName_Default(xItemCode)
                            xUnitMiddle = oRptx.Get_UnitName_1(xItemCode)

                            ' Each part is added only when it is nonzero, and a space separates
                            ' the parts only when both appear. With unit names A and B, the
                            ' quantities 2 and 5 give "2 A 5 B", 0 and 5 give "5 B", and 0 and 0
                            ' give an empty string.
                            If Math.Abs(xBigQty) > 0 Then
                                xStockText = xStockText & xBigQty & " " & xUnitSmall
                            End If

                            If Math.Abs(xMiddleQty) > 0 Then
                                If xStockText.Length > 0 Then
                                    xStockText = xStockText & " "
                                End If
                                xStockText = xStockText & xMiddleQty & " " & xUnitMiddle
                            End If

                            oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = xStockText     ''จำนวน
                        End If
                    Else
                        oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = xCheckSmall    ''จำนวน
                    End If

                    ' The amount cell is numeric in every case, so the totals can SUM it even when
                    ' the quantity cell holds text.
                    oExcelWS.Cells(xRowIndex, xColIndex + 2).Value = xSalesAmt     ''ยอดขาย

                    xColIndex = xColIndex + 3
                    Application.DoEvents()
                Next

                ' One sheet row per Salesman_Summary row. After the loop, xRowIndex is the first
                ' row after the data, for example 10 for three salesmen.
                xRowIndex = xRowIndex + 1
                Application.DoEvents()
            Next

            xColIndex = 0

            ' Styles go on whole column ranges from the first to the last data row, before any
            ' per-cell number formats are added.
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex, xRowIndex - 1, xColIndex).Style = oStyleCell_Qty
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 1, xRowIndex - 1, xColIndex + 1).Style = oStyleCell_Data
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 2, xRowIndex - 1, xColIndex + 2).Style = oStyleCell_Data

            ' Columns 3 and 8 get the blue fill, and columns 10 and 11 get the fills that the
            ' footnote colours echo.
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 3, xRowIndex - 1, xColIndex + 3).Style = xStyleInvoice_Amt  ''ร้านครอบคลุม

            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 4, xRowIndex - 1, xColIndex + 4).Style = oStyleCell_Amt
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 5, xRowIndex - 1, xColIndex + 5).Style = oStyleCell_Amt
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 6, xRowIndex - 1, xColIndex + 6).Style = oStyleCell_Amt '' Total Invoice
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 7, xRowIndex - 1, xColIndex + 7).Style = oStyleCell_Amt ''SKU

            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 8, xRowIndex - 1, xColIndex + 8).Style = xStyleInvoice_Amt  ''ยอดขาย

            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 9, xRowIndex - 1, xColIndex + 9).Style = oStyleCell_Amt ''ความสมบูรณ์
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 10, xRowIndex - 1, xColIndex + 10).Style = xStyleCN_Amt ''ความสมบูณ์ร้านค้า
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 11, xRowIndex - 1, xColIndex + 11).Style = xStyleCA_Amt ''Effective call

            xColIndex = xColIndex + 12

            For Each oRow As DataRow In dsItem.Tables("Products").Rows
                ' Per product, the bills and quantity cells are plain right-aligned and the amount
                ' cell is yellow.
                oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex, xRowIndex - 1, xColIndex).Style = oStyleCell_Amt
                oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 1, xRowIndex - 1, xColIndex + 1).Style = oStyleCell_Amt
                oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 2, xRowIndex - 1, xColIndex + 2).Style = xStyleSO_Amt

                xColIndex = xColIndex + 3
                Application.DoEvents()
            Next
            '------------------

            xColIndex = 0

            ' The totals row sits directly under the data. Its label in column 1 is merged with
            ' column 2 once the row is done.
            oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = "รวม"
            ' Columns 3 to 9 sum the data rows above, for example rows 7 to 9 for three salesmen.
            oExcelWS.Cells(xRowIndex, xColIndex + 3).Formula = "=SUM(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 3, xRowIndex - 1, xColIndex + 3).ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 4).Formula = "=SUM(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 4, xRowIndex - 1, xColIndex + 4).ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 5).Formula = "=SUM(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 5, xRowIndex - 1, xColIndex + 5).ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 6).Formula = "=SUM(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 6, xRowIndex - 1, xColIndex + 6).ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 7).Formula = "=SUM(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 7, xRowIndex - 1, xColIndex + 7).ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 8).Formula = "=SUM(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 8, xRowIndex - 1, xColIndex + 8).ToString & ")"

            oExcelWS.Cells(xRowIndex, xColIndex + 9).Formula = "=SUM(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 9, xRowIndex - 1, xColIndex + 9).ToString & ")"

            ' The two percentages on the totals row are recomputed from this row's totals in
            ' columns 3, 5 and 9 rather than summed, which gives the branch-wide ratio. For
            ' example, totals of 90 complete over 120 covered give 0.75.
            oExcelWS.Cells(xRowIndex, xColIndex + 10).Formula = ("=IF(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexShop, xRowIndex, xColIndexShop).ToString & ">0,(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexSuccessful, xRowIndex, xColIndexSuccessful).ToString & "/" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexShop, xRowIndex, xColIndexShop).ToString & "),0)")
            oExcelWS.Cells(xRowIndex, xColIndex + 11).Formula = ("=IF(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexShop, xRowIndex, xColIndexShop).ToString & ">0,(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexCustomer, xRowIndex, xColIndexCustomer).ToString & "/" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, xColIndexShop, xRowIndex, xColIndexShop).ToString & "),0)")

            xColIndex = xColIndex + 12

            For Each oRow As DataRow In dsItem.Tables("Products").Rows

                Dim xItemCode As String = CV.String(oRow("ItemCode"))

                ' Per product, the bills cell sums the data rows above it.
                oExcelWS.Cells(xRowIndex, xColIndex).Formula = "=SUM(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex, xRowIndex - 1, xColIndex).ToString & ")"
                oExcelWS.Cells(xRowIndex, xColIndex).Style = oStyleGrid
                ' NumberFormat is set after the Style assignment, because assigning a style
                ' replaces the cell's whole style, including its format.
                oExcelWS.Cells(xRowIndex, xColIndex).Style.NumberFormat = "#,##0"

                Dim xUnitQty1 As Integer, xUnitQty2 As Integer, xUnitQty3 As Integer

                ' The quantity total is not a SUM, since data cells may hold unit text. It comes
                ' from one Report call keyed by xBranchCode instead of a salesman, so it is not
                ' derived from the rows shown.
                oRptx.Get_TotalQuantity_Product_All_YYYYMM(xUnitQty1, xUnitQty2, xUnitQty3, xBranchCode, xFromDate, xToDate, xItemCode, xFromInvoice)

                ' Follows the same rule as the data rows: the first value decides zero versus
                ' nonzero, the checkbox picks number or text, and the second and third values feed
                ' the text.
                If Math.Abs(xUnitQty1) > 0 Then
                    If chbSmallestUnit.Checked = True Then
                        oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = xUnitQty1     ''จำนวน
                    Else
                        Dim xStockText As String = ""
                        Dim xUnitSmall As String, xUnitMiddle As String

                        xUnitSmall = oRptx.Get_UnitName_Default(xItemCode)
                        xUnitMiddle = oRptx.Get_UnitName_1(xItemCode)

                        If Math.Abs(xUnitQty2) > 0 Then
                            xStockText = xStockText & xUnitQty2 & " " & xUnitSmall
                        End If

                        If Math.Abs(xUnitQty3) > 0 Then
                            If xStockText.Length > 0 Then
                                xStockText = xStockText & " "
                            End If
                            xStockText = xStockText & xUnitQty3 & " " & xUnitMiddle
                        End If

                        oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = xStockText     ''จำนวน
                    End If
                Else
                    oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = xUnitQty1     ''จำนวน
                End If

                ' The style is assigned after the value, so it applies whether the cell ended up
                ' holding a number or text.
                oExcelWS.Cells(xRowIndex, xColIndex + 1).Style = xStyleInvoice_Sum

                ' The amount total is a SUM of the numeric amount cells, shown with two decimals.
                oExcelWS.Cells(xRowIndex, xColIndex + 2).Formula = "=SUM(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndexFrom_Data, xColIndex + 2, xRowIndex - 1, xColIndex + 2).ToString & ")"
                oExcelWS.Cells(xRowIndex, xColIndex + 2).Style = xStyleSO_Qty
                oExcelWS.Cells(xRowIndex, xColIndex + 2).Style.NumberFormat = "#,##0.00"

                xColIndex = xColIndex + 3
                Application.DoEvents()
            Next

            xColIndex = 0
            ' Merges columns 1 and 2 of the totals row under the label.
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, 1, xRowIndex, 2).Merged = True

            ' The average row sits directly below the totals row.
            xRowIndex = xRowIndex + 1
            xColIndex = 0

            oExcelWS.Cells(xRowIndex, xColIndex + 1).Value = "เฉลี่ยต่อ Sales"

            ' Each average divides the totals cell directly above by xSuccessful written as a
            ' literal number, for example "/3" for three salesmen, so the divisor is fixed when
            ' the sheet is built. Columns 10 and 11 get no average.
            oExcelWS.Cells(xRowIndex, xColIndex + 3).Formula = "=(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex - 1, xColIndex + 3, xRowIndex - 1, xColIndex + 3).ToString & "/" & xSuccessful.ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 4).Formula = "=(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex - 1, xColIndex + 4, xRowIndex - 1, xColIndex + 4).ToString & "/" & xSuccessful.ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 5).Formula = "=(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex - 1, xColIndex + 5, xRowIndex - 1, xColIndex + 5).ToString & "/" & xSuccessful.ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 6).Formula = "=(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex - 1, xColIndex + 6, xRowIndex - 1, xColIndex + 6).ToString & "/" & xSuccessful.ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 7).Formula = "=(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex - 1, xColIndex + 7, xRowIndex - 1, xColIndex + 7).ToString & "/" & xSuccessful.ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 8).Formula = "=(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex - 1, xColIndex + 8, xRowIndex - 1, xColIndex + 8).ToString & "/" & xSuccessful.ToString & ")"
            oExcelWS.Cells(xRowIndex, xColIndex + 9).Formula = "=(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex - 1, xColIndex + 9, xRowIndex - 1, xColIndex + 9).ToString & "/" & xSuccessful.ToString & ")"

            xColIndex = xColIndex + 12

            For Each oRow As DataRow In dsItem.Tables("Products").Rows
                ' Product averages cover the bills and amount cells only. No average is written to
                ' the quantity cell, which may hold text.
                oExcelWS.Cells(xRowIndex, xColIndex).Formula = "=(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex - 1, xColIndex, xRowIndex - 1, xColIndex).ToString & "/" & xSuccessful.ToString & ")"
                oExcelWS.Cells(xRowIndex, xColIndex).Style = oStyleGrid
                oExcelWS.Cells(xRowIndex, xColIndex).Style.NumberFormat = "#,##0"

                oExcelWS.Cells(xRowIndex, xColIndex + 2).Formula = "=(" & oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex - 1, xColIndex + 2, xRowIndex - 1, xColIndex + 2).ToString & "/" & xSuccessful.ToString & ")"
                oExcelWS.Cells(xRowIndex, xColIndex + 2).Style = xStyleSO_Qty
                oExcelWS.Cells(xRowIndex, xColIndex + 2).Style.NumberFormat = "#,##0.00"

                xColIndex = xColIndex + 3
                Application.DoEvents()
            Next


            xColIndex = 0
            ' Merges the label cells of the average row.
            oExcelWS.Cells.GetSubrangeAbsolute(xRowIndex, 1, xRowIndex, 2).Merged = True

            ' Final formatting pass from the first data row through the average row inclusive.
            For xLoop As Integer = xRowIndexFrom_Data To xRowIndex

                ' The last two rows, totals and average, first get bold boxed summary styles and
                ' then their number formats. Data rows only get formats on top of the column
                ' styles applied earlier.
                If xLoop >= (xRowIndex - 1) Then

                    xColIndex = 0
                    oExcelWS.Cells(xLoop, xColIndex + 1).Style = oStyleGrid
                    oExcelWS.Cells(xLoop, xColIndex + 3).Style = xStyleInvoice_Qty  ''ร้านครอบคลุม
                    oExcelWS.Cells(xLoop, xColIndex + 4).Style = xStyleInvoice_Sum
                    oExcelWS.Cells(xLoop, xColIndex + 5).Style = xStyleInvoice_Sum
                    oExcelWS.Cells(xLoop, xColIndex + 6).Style = xStyleInvoice_Sum '' Total Invoice
                    oExcelWS.Cells(xLoop, xColIndex + 7).Style = xStyleInvoice_Sum ''SKU
                    oExcelWS.Cells(xLoop, xColIndex + 8).Style = xStyleInvoice_Qty  ''ยอดขาย
                    oExcelWS.Cells(xLoop, xColIndex + 9).Style = xStyleInvoice_Sum ''ความสมบูรณ์
                    oExcelWS.Cells(xLoop, xColIndex + 10).Style = xStyleCN_Qty  ''ความสมบูณ์ร้านค้า
                    oExcelWS.Cells(xLoop, xColIndex + 11).Style = xStyleCA_Qty  ''Effective call

                    xColIndex = xColIndex + 12

                    For Each oRow As DataRow In dsItem.Tables("Products").Rows
                        oExcelWS.Cells(xLoop, xColIndex).Style = xStyleInvoice_Sum
                        oExcelWS.Cells(xLoop, xColIndex + 1).Style = xStyleInvoice_Sum
                        oExcelWS.Cells(xLoop, xColIndex + 2).Style = xStyleSO_Qty

                        xColIndex = xColIndex + 3
                        Application.DoEvents()
                    Next

                    ' These formats must follow the style assignments above. Counts use #,##0 and
                    ' money uses #,##0.00. Columns 10 and 11 use a percent format that multiplies
                    ' the stored ratio by 100, so 0.75 shows as 75.00%.
                    xColIndex = 0
                    oExcelWS.Cells(xLoop, xColIndex + 3).Style.NumberFormat = "#,##0" ''ร้านครอบคลุม
                    oExcelWS.Cells(xLoop, xColIndex + 4).Style.NumberFormat = "#,##0"
                    oExcelWS.Cells(xLoop, xColIndex + 5).Style.NumberFormat = "#,##0"
                    oExcelWS.Cells(xLoop, xColIndex + 6).Style.NumberFormat = "#,##0" '' Total Invoice
                    oExcelWS.Cells(xLoop, xColIndex + 7).Style.NumberFormat = "#,##0" ''SKU
                    oExcelWS.Cells(xLoop, xColIndex + 8).Style.NumberFormat = "#,##0.00" ''ยอดขาย
                    oExcelWS.Cells(xLoop, xColIndex + 9).Style.NumberFormat = "#,##0" ''ความสมบูรณ์
                    oExcelWS.Cells(xLoop, xColIndex + 10).Style.NumberFormat = "#,##0.00%"  ''ความสมบูณ์ร้านค้า
                    oExcelWS.Cells(xLoop, xColIndex + 11).Style.NumberFormat = "#,##0.00%"  ''Effective call

                    xColIndex = xColIndex + 12

                    For Each oRow As DataRow In dsItem.Tables("Products").Rows
                        oExcelWS.Cells(xLoop, xColIndex).Style.NumberFormat = "#,##0"
                        oExcelWS.Cells(xLoop, xColIndex + 2).Style.NumberFormat = "#,##0.00"

                        xColIndex = xColIndex + 3
                        Application.DoEvents()
                    Next
                Else
                    ' Data rows get the same formats as the summary rows, with no restyling.
                    xColIndex = 0
                    oExcelWS.Cells(xLoop, xColIndex + 3).Style.NumberFormat = "#,##0" ''ร้านครอบคลุม
                    oExcelWS.Cells(xLoop, xColIndex + 4).Style.NumberFormat = "#,##0"
                    oExcelWS.Cells(xLoop, xColIndex + 5).Style.NumberFormat = "#,##0"
                    oExcelWS.Cells(xLoop, xColIndex + 6).Style.NumberFormat = "#,##0" '' Total Invoice
                    oExcelWS.Cells(xLoop, xColIndex + 7).Style.NumberFormat = "#,##0" ''SKU
                    oExcelWS.Cells(xLoop, xColIndex + 8).Style.NumberFormat = "#,##0.00" ''ยอดขาย
                    oExcelWS.Cells(xLoop, xColIndex + 9).Style.NumberFormat = "#,##0" ''ความสมบูรณ์
                    oExcelWS.Cells(xLoop, xColIndex + 10).Style.NumberFormat = "#,##0.00%"  ''ความสมบูณ์ร้านค้า
                    oExcelWS.Cells(xLoop, xColIndex + 11).Style.NumberFormat = "#,##0.00%"  ''Effective call

                    xColIndex = xColIndex + 12

                    For Each oRow As DataRow In dsItem.Tables("Products").Rows
                        oExcelWS.Cells(xLoop, xColIndex).Style.NumberFormat = "#,##0"
                        oExcelWS.Cells(xLoop, xColIndex + 2).Style.NumberFormat = "#,##0.00"

                        xColIndex = xColIndex + 3
                        Application.DoEvents()
                    Next
                End If
                Application.DoEvents()
            Next

            ' Two blank rows separate the table from the footnotes.
            xRowIndex = xRowIndex + 3

            ' Eight consecutive footnotes in column 0 explain how shops, bills and SKUs are
            ' counted, that returns are already deducted, and how the two percentages are defined.
            oExcelWS.Cells(xRowIndex, 0).Value = "** ก่อนดูรายงานควรเซฟลูกค้า New เข้าระบบให้หมดก่อน เพราะจะมีผลต่อการนับร้านค้าในรายงาน"
            oExcelWS.Cells(xRowIndex + 1, 0).Value = "** ร้านเยี่ยม จะนับตามเข้าจริง(ถ้าซ้ำในวันเดียวกัน จะนับแค่ 1)"
            oExcelWS.Cells(xRowIndex + 2, 0).Value = "** ร้านซื้อ ถ้าซ้ำจะนับแค่ 1"
            oExcelWS.Cells(xRowIndex + 3, 0).Value = "** ความสมบูรณ์ร้านค้า ต้องมีชื่อ, ที่อยู่, เบอร์โทร(10 digits) และรูปถ่าย ถึงจะนับเป็น 1 ร้านสมบูรณ์"
            oExcelWS.Cells(xRowIndex + 4, 0).Value = "** ลูกค้ารหัสที่ขึ้นต้นด้วย X จะไม่นับ ร้านเยี่ยม,ร้านซื้อ,บิล และ SKU (แต่จำนวนและยอดขาย จะนับปกติ)"
            oExcelWS.Cells(xRowIndex + 5, 0).Value = "** ยอดทั้งหมดถูกหักรับคืนแล้ว"
            oExcelWS.Cells(xRowIndex + 6, 0).Value = "** [ดูตอนสิ้นทริป]  %ความสมบูรณ์ร้านค้า = (จำนวนร้านค้าสมบูรณ์ / จำนวนร้านค้าครอบคลุม) x 100"
            oExcelWS.Cells(xRowIndex + 7, 0).Value = "** [ดูตอนสิ้นทริป]  %Effective Call = (จำนวนร้านซื้อ / จำนวนร้านค้าครอบคลุม) x 100"

            ' The two notes that define the percentage formulas are coloured to match their
            ' columns.
            oExcelWS.Cells(xRowIndex + 6, 0).Style = xStyleCN_Mark
            oExcelWS.Cells(xRowIndex + 7, 0).Style = xStyleCA_Mark

            xColIndex = 0
            ' GemBox widths count 1/256 of a character, so n * 128 gives n/2 characters. For
            ' example, 60 * 128 for the name column is 30 characters.
            oExcelWS.Columns(xColIndex).Width = 10 * 128
            oExcelWS.Columns(xColIndex + 1).Width = 14 * 128
            oExcelWS.Columns(xColIndex + 2).Width = 60 * 128
            oExcelWS.Columns(xColIndex + 3).Width = 24 * 128
            oExcelWS.Columns(xColIndex + 4).Width = 20 * 128
            oExcelWS.Columns(xColIndex + 5).Width = 20 * 128
            oExcelWS.Columns(xColIndex + 6).Width = 20 * 128
            oExcelWS.Columns(xColIndex + 7).Width = 20 * 128
            oExcelWS.Columns(xColIndex + 8).Width = 30 * 128
            oExcelWS.Columns(xColIndex + 9).Width = 20 * 128
            ' Column 9 is hidden, but its values still feed the column 10 ratios and the totals
            ' row.
            oExcelWS.Columns(xColIndex + 9).Hidden = True
            oExcelWS.Columns(xColIndex + 10).Width = 30 * 128
            oExcelWS.Columns(xColIndex + 11).Width = 30 * 128

            xColIndex = xColIndex + 12

            ' Every product block gets the same three widths, in the same Products order as all
            ' the passes above.
            For Each oRow As DataRow In dsItem.Tables("Products").Rows
                oExcelWS.Columns(xColIndex).Width = 20 * 128
                oExcelWS.Columns(xColIndex + 1).Width = 30 * 128
                oExcelWS.Columns(xColIndex + 2).Width = 30 * 128

                xColIndex = xColIndex + 3
                Application.DoEvents()
            Next

            ' Reached only if nothing above threw.
            result = True

        Catch ex As Exception
            ' The message box uses the method name as its caption. The exception is not rethrown,
            ' so a caller learns of the failure only through the False return.
            MessageBox.Show(ex.Message, "generate_72M_Excel_Report_Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result
    End Function

#End Region

End Class
