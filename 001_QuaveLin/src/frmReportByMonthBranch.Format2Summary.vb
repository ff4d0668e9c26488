' Builds one landscape worksheet, named after the branch, in the caller's Excel file. The sheet
' summarises each salesperson's sales value, invoice count and pack quantity per product category,
' and all three blocks share one column layout driven by the category table. Category rows are
' read once and walked in the same order by every header, data, total, style and width loop, so
' block start columns found while writing the header stay valid for the formulas written later.
' Each data cell is filled from a separate query on the report object, and totals, averages and
' ratios are left to Excel formulas. The function returns True only when every step finishes; on
' any exception it shows a message box and returns False.
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports GemBox.Spreadsheet

Partial Public Class frmReportByMonthBranch
    Inherits System.Windows.Forms.Form

#Region "Excel - Summary"

    'Format 2
    Private Function generate_Excel_Report_Summary_Format2(ByRef excelFile As ExcelFile, ByVal xBranchCode As String, ByVal xBranchName As String, ByVal xFromDate As String, ByVal xToDate As String, ByVal xFromInvoice As String) As Boolean
        ' Stays False unless the Try block reaches its last statement, so a caller can tell a
        ' half-built sheet from a complete one.
        result = False
        ' Excel Report
        Dim r1 As New Report
        Try
            ' Set up the styles to be used.
            Dim style2 As CellStyle = New CellStyle
            With style2
                .Font.Weight = ExcelFont.BoldWeight
                .Font.Size = 20 * 14
            End With
            Dim style18 As CellStyle = New CellStyle
            With style18
                .Font.Weight = ExcelFont.BoldWeight
            End With
            Dim style18Blue As CellStyle = New CellStyle
            With style18Blue
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            End With
            Dim style18Yellow As CellStyle = New CellStyle
            With style18Yellow
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            End With
            Dim style18N As CellStyle = New CellStyle
            With style18N
                .Font.Weight = ExcelFont.BoldWeight
            End With
            Dim style18NC As CellStyle = New CellStyle
            With style18NC
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Left
            End With
            Dim style18C As CellStyle = New CellStyle
            With style18C
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
            End With
            Dim style18BlueC As CellStyle = New CellStyle
            With style18BlueC
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
            End With
            Dim style18YellowC As CellStyle = New CellStyle
            With style18YellowC
                .Font.Weight = ExcelFont.BoldWeight
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
            End With
            Dim style18DC As CellStyle = New CellStyle
            With style18DC
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Right
            End With
            Dim style18RC As CellStyle = New CellStyle
            With style18RC
                .Font.Weight = ExcelFont.BoldWeight
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
            End With
            ' A weight of 400 is the normal, non-bold weight, used by the value styles below.
            Dim style18N_V As CellStyle = New CellStyle
            With style18N_V
                .Font.Weight = 400
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            End With
            Dim style18N_V1 As CellStyle = New CellStyle
            With style18N_V1
                .Font.Weight = 400
                .FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            End With
            Dim style18N_VC As CellStyle = New CellStyle
            With style18N_VC
                .Font.Weight = 400
                .HorizontalAlignment = HorizontalAlignmentStyle.Center
            End With


            ' The category table fixes the sheet's width: every block below takes one column per
            ' category row, in this row order.
            Dim ds_Category As New DataSet
            r1.Select_Category(ds_Category)

            Dim ds_Product As New DataSet
            r1.Select_Products(ds_Product)

            'Create worksheet which will be written to.
            Dim worksheet As ExcelWorksheet = excelFile.Worksheets.Add("Branch " & xBranchCode)
            Dim i_Row, i_Col As Short
            Dim i3 As Integer
            i_Row = 0
            i_Col = 0
            worksheet.PrintOptions.Portrait = False


            worksheet.Cells(0, 0).Value = lblCompany.Text
            worksheet.Cells(1, 0).Value = xBranchName
            worksheet.Cells(2, 0).Value = "ยอดขาย วันที่ : " & CV.StringDDMMMYYYY(xFromDate, " ") & " - " & CV.StringDDMMMYYYY(xToDate, " ")
            worksheet.Cells(4, 0).Value = "รายงานสรุปยอดขาย"
            ' Rows 0–2 and 4 are title rows and row 3 stays blank. The header uses two rows: row 5
            ' holds the block labels and row 6 holds the category names under each block.
            i_Row = 5
            i_Col = 0
            worksheet.Cells(i_Row, i_Col).Value = "ชื่อพนักงานขาย"
            worksheet.Cells(i_Row, i_Col + 1).Value = "Sales"
            i_Col = i_Col + 2
            worksheet.Cells(i_Row, i_Col).Value = "ยอดขาย"
            ' Block start columns are recorded as they are reached. With three categories, sales
            ' values use columns 2–4, invoices 5–7 and quantities 8–10, so k_Col = 2, k_Invoice =
            ' 5 and k_Quantity = 8.
            Dim k_Col As Integer = i_Col
            For Each dr1 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Cells(i_Row + 1, i_Col).Value = CV.String(dr1!CategoryName)
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            worksheet.Cells(i_Row, i_Col).Value = "บิลซื้อ"
            Dim k_Invoice As Integer = i_Col
            For Each dr1 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Cells(i_Row + 1, i_Col).Value = CV.String(dr1!CategoryName)
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            worksheet.Cells(i_Row, i_Col).Value = "ยอดแพ็ค"
            Dim k_Quantity As Integer = i_Col
            For Each dr1 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Cells(i_Row + 1, i_Col).Value = CV.String(dr1!CategoryName)
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            ' i_Col now points past the last quantity column (11 with three categories), which
            ' holds total sales, followed by total invoices at 12 and the sales-per-invoice ratio
            ' at 13.
            worksheet.Cells(i_Row, i_Col).Value = "ยอดขายรวม"
            worksheet.Cells(i_Row, i_Col + 1).Value = "บิลซื้อรวม"
            worksheet.Cells(i_Row, i_Col + 2).Value = "ยอดขาย / บิล"

            ' Title rows are merged from column 0 through the total-sales column (i_Col), not
            ' through the two columns after it.
            worksheet.Cells.GetSubrangeAbsolute(0, 0, 0, i_Col).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(1, 0, 1, i_Col).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(2, 0, 2, i_Col).Merged = True
            worksheet.Cells.GetSubrangeAbsolute(4, 0, 4, i_Col).Merged = True

            worksheet.Cells(0, 0).Style = style2
            worksheet.Cells(1, 0).Style = style18
            worksheet.Cells(2, 0).Style = style18
            worksheet.Cells(4, 0).Style = style2

            ' Block labels are merged across their category columns only when there are at least
            ' two categories, since with one category each block is a single cell.
            If k_Invoice - k_Col > 1 Then
                worksheet.Cells.GetSubrangeAbsolute(i_Row, k_Col, i_Row, k_Invoice - 1).Merged = True
                worksheet.Cells.GetSubrangeAbsolute(i_Row, k_Invoice, i_Row, k_Quantity - 1).Merged = True
                worksheet.Cells.GetSubrangeAbsolute(i_Row, k_Quantity, i_Row, i_Col - 1).Merged = True
            End If

            ' Applies the centred, bold, light-blue style to both header rows, from column 0 to
            ' the ratio column.
            worksheet.Cells.GetSubrangeAbsolute(i_Row, 0, i_Row + 1, i_Col + 2).Style = style18C

            Dim ds0 As New DataSet
            ' On a new DataSet the named table does not exist yet, so Clear throws. The empty
            ' Catch swallows that, and Finally fills the table whether or not Clear succeeded.
            Try
                ds0.Tables("Salesman_Summary").Clear()
            Catch ex As Exception

            Finally
                r1.Select_Salesman_Summary_YYYYMM(ds0, xBranchCode, xFromDate, xToDate, xFromInvoice)
            End Try
            ' Data starts right under the two-row header. firstDataRow keeps this first data row for the SUM
            ' ranges and the styling loop.
            i_Row = 7
            i_Col = 0
            Dim firstDataRow As Integer = i_Row
            Dim nCount As Integer = 0
            ' Writes one row per salesperson starting at row 7. nCount counts these rows and is
            ' used later for the TOTAL label and as the divisor in the average row.
            For Each dr0 As DataRow In ds0.Tables("Salesman_Summary").Rows
                i_Col = 0
                nCount = nCount + 1
                worksheet.Cells(i_Row, i_Col).Value = CV.String(dr0!SalesName)
                worksheet.Cells(i_Row, i_Col + 1).Value = CV.String(dr0!SalesNo)
                i_Col = i_Col + 2

                For Each dr1 As DataRow In ds_Category.Tables("Category").Rows
                    ' Each cell makes its own query for one salesperson and one category, so a
                    ' sheet needs three queries per category for every salesperson. DoEvents keeps
                    ' the form responsive during this work.
                    worksheet.Cells(i_Row, i_Col).Value = r1.Get_TotalSalesValue_YYYYMM(CV.String(dr0!SalesNo), xFromDate, xToDate, xFromInvoice, CV.String(dr1!CategoryCode))
                    i_Col = i_Col + 1
                    Application.DoEvents()
                Next

                For Each dr1 As DataRow In ds_Category.Tables("Category").Rows
                    worksheet.Cells(i_Row, i_Col).Value = r1.Get_TotalCustomerInvoice_YYYYMM(CV.String(dr0!SalesNo), xFromDate, xToDate, xFromInvoice, CV.String(dr1!CategoryCode))
                    i_Col = i_Col + 1
                    Application.DoEvents()
                Next

                For Each dr1 As DataRow In ds_Category.Tables("Category").Rows
                    ' This call takes the category code before the invoice argument, unlike the
                    ' two calls above, so the argument order must be kept as written.
                    worksheet.Cells(i_Row, i_Col).Value = r1.Get_TotalQuantity_YYYYMM(CV.String(dr0!SalesNo), xFromDate, xToDate, CV.String(dr1!CategoryCode), xFromInvoice)
                    i_Col = i_Col + 1
                    Application.DoEvents()
                Next

                ' Total sales sums only the sales-value block of this row. With three categories
                ' and the first salesperson on row 7, it sums columns 2–4 of row 7 and is written
                ' to column 11.
                worksheet.Cells(i_Row, i_Col).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(i_Row, k_Col, i_Row, k_Invoice - 1).ToString & ")"
                ' Total invoices sums only the invoice block (k_Invoice to k_Quantity - 1). The
                ' quantity block has no row total.
                worksheet.Cells(i_Row, i_Col + 1).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(i_Row, k_Invoice, i_Row, k_Quantity - 1).ToString & ")"
                ' Sales per invoice divides the two cells just written. The formula text uses each
                ' range's ToString form as the cell reference.
                worksheet.Cells(i_Row, i_Col + 2).Formula = "=" & worksheet.Cells.GetSubrangeAbsolute(i_Row, i_Col, i_Row, i_Col).ToString & "/" & worksheet.Cells.GetSubrangeAbsolute(i_Row, i_Col + 1, i_Row, i_Col + 1).ToString


                i_Row = i_Row + 1
                Application.DoEvents()
            Next

            i_Col = 0
            ' The TOTAL row sits directly under the last salesperson, and column 1 holds the
            ' salesperson count instead of a sum.
            worksheet.Cells(i_Row, i_Col).Value = "TOTAL:"
            worksheet.Cells(i_Row, i_Col + 1).Value = nCount
            i_Col = i_Col + 2
            For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                ' Each SUM runs from the first data row (firstDataRow) down to the last salesperson row,
                ' just above this TOTAL row.
                worksheet.Cells(i_Row, i_Col).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(firstDataRow, i_Col, i_Row - 1, i_Col).ToString & ")"
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Cells(i_Row, i_Col).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(firstDataRow, i_Col, i_Row - 1, i_Col).ToString & ")"
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Cells(i_Row, i_Col).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(firstDataRow, i_Col, i_Row - 1, i_Col).ToString & ")"
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            worksheet.Cells(i_Row, i_Col).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(firstDataRow, i_Col, i_Row - 1, i_Col).ToString & ")"
            worksheet.Cells(i_Row, i_Col + 1).Formula = "=SUM(" & worksheet.Cells.GetSubrangeAbsolute(firstDataRow, i_Col + 1, i_Row - 1, i_Col + 1).ToString & ")"
            ' The total ratio is total sales divided by total invoices, not a sum of the
            ' per-salesperson ratios.
            worksheet.Cells(i_Row, i_Col + 2).Formula = "=" & worksheet.Cells.GetSubrangeAbsolute(i_Row, i_Col, i_Row, i_Col).ToString & "/" & worksheet.Cells.GetSubrangeAbsolute(i_Row, i_Col + 1, i_Row, i_Col + 1).ToString

            i_Row = i_Row + 1
            i_Col = 0
            ' The average row divides each TOTAL cell by the salesperson count. For example, a
            ' total of 1,200 over 4 salespeople gives 300.
            worksheet.Cells(i_Row, i_Col).Value = "AVG/VAN:"
            i_Col = i_Col + 2
            For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                ' The count is written into the formula as a literal number, so it does not follow
                ' later edits to column 1 of the TOTAL row.
                worksheet.Cells(i_Row, i_Col).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(i_Row - 1, i_Col, i_Row - 1, i_Col).ToString & "/" & nCount.ToString & ")"
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Cells(i_Row, i_Col).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(i_Row - 1, i_Col, i_Row - 1, i_Col).ToString & "/" & nCount.ToString & ")"
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Cells(i_Row, i_Col).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(i_Row - 1, i_Col, i_Row - 1, i_Col).ToString & "/" & nCount.ToString & ")"
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            worksheet.Cells(i_Row, i_Col).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(i_Row - 1, i_Col, i_Row - 1, i_Col).ToString & "/" & nCount.ToString & ")"
            worksheet.Cells(i_Row, i_Col + 1).Formula = "=(" & worksheet.Cells.GetSubrangeAbsolute(i_Row - 1, i_Col + 1, i_Row - 1, i_Col + 1).ToString & "/" & nCount.ToString & ")"
            ' The ratio here is the average sales divided by the average invoices, which equals
            ' the TOTAL row's ratio because both averages share the same divisor.
            worksheet.Cells(i_Row, i_Col + 2).Formula = "=" & worksheet.Cells.GetSubrangeAbsolute(i_Row, i_Col, i_Row, i_Col).ToString & "/" & worksheet.Cells.GetSubrangeAbsolute(i_Row, i_Col + 1, i_Row, i_Col + 1).ToString

            ' Styles every written row, from the first salesperson through the average row (i_Row
            ' now points at the average row).
            For i3 = firstDataRow To i_Row

                ' Only the last two rows, TOTAL and AVG/VAN, become bold. Column 1 is left-aligned
                ' there so the count lines up with the label.
                If i3 >= i_Row - 1 Then

                    i_Col = 0
                    worksheet.Cells(i3, i_Col).Style = style18N
                    worksheet.Cells(i3, i_Col + 1).Style = style18NC

                    i_Col = i_Col + 2
                    For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                        worksheet.Cells(i3, i_Col).Style = style18N
                        i_Col = i_Col + 1
                        Application.DoEvents()
                    Next
                    For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                        worksheet.Cells(i3, i_Col).Style = style18N
                        i_Col = i_Col + 1
                        Application.DoEvents()
                    Next
                    For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                        worksheet.Cells(i3, i_Col).Style = style18N
                        i_Col = i_Col + 1
                        Application.DoEvents()
                    Next
                    worksheet.Cells(i3, i_Col).Style = style18N
                    worksheet.Cells(i3, i_Col + 1).Style = style18N
                    worksheet.Cells(i3, i_Col + 2).Style = style18N

                    ' Number formats are applied after the bold style. Sales values and both
                    ' ratio-style columns get two decimals, while invoice counts and quantities
                    ' are whole numbers with thousands separators.
                    i_Col = 0
                    i_Col = i_Col + 2
                    For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                        worksheet.Cells(i3, i_Col).Style.NumberFormat = "#,##0.00"
                        i_Col = i_Col + 1
                        Application.DoEvents()
                    Next
                    For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                        worksheet.Cells(i3, i_Col).Style.NumberFormat = "#,##0"
                        i_Col = i_Col + 1
                        Application.DoEvents()
                    Next
                    For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                        worksheet.Cells(i3, i_Col).Style.NumberFormat = "#,##0"
                        i_Col = i_Col + 1
                        Application.DoEvents()
                    Next
                    worksheet.Cells(i3, i_Col).Style.NumberFormat = "#,##0.00"
                    worksheet.Cells(i3, i_Col + 1).Style.NumberFormat = "#,##0"
                    worksheet.Cells(i3, i_Col + 2).Style.NumberFormat = "#,##0.00"
                Else

                    ' Salesperson rows keep their default style and get only the same number
                    ' formats as the bold rows.
                    i_Col = 0
                    i_Col = i_Col + 2
                    For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                        worksheet.Cells(i3, i_Col).Style.NumberFormat = "#,##0.00"
                        i_Col = i_Col + 1
                        Application.DoEvents()
                    Next
                    For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                        worksheet.Cells(i3, i_Col).Style.NumberFormat = "#,##0"
                        i_Col = i_Col + 1
                        Application.DoEvents()
                    Next
                    For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                        worksheet.Cells(i3, i_Col).Style.NumberFormat = "#,##0"
                        i_Col = i_Col + 1
                        Application.DoEvents()
                    Next
                    worksheet.Cells(i3, i_Col).Style.NumberFormat = "#,##0.00"
                    worksheet.Cells(i3, i_Col + 1).Style.NumberFormat = "#,##0"
                    worksheet.Cells(i3, i_Col + 2).Style.NumberFormat = "#,##0.00"

                End If
                Application.DoEvents()
            Next

            i_Col = 0
            ' Column widths are in 1/256 of a character width, so the name column is 40 characters
            ' wide, the salesperson number column 10, and each value column 15.
            worksheet.Columns(i_Col).Width = 10240
            worksheet.Columns(i_Col + 1).Width = 2560
            i_Col = i_Col + 2
            For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Columns(i_Col).Width = 3840
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Columns(i_Col).Width = 3840
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            For Each dr0 As DataRow In ds_Category.Tables("Category").Rows
                worksheet.Columns(i_Col).Width = 3840
                i_Col = i_Col + 1
                Application.DoEvents()
            Next
            worksheet.Columns(i_Col).Width = 3840
            worksheet.Columns(i_Col + 1).Width = 3840
            worksheet.Columns(i_Col + 2).Width = 3840
            ' Reached only when every earlier step succeeded.
            result = True


        Catch ex As Exception
            ' Any failure is reported here and not rethrown, so the caller sees only the False
            ' return value.
            MessageBox.Show(ex.Message, "generate_Excel_Report_Summary_Format2", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


        ' Returns True for a complete sheet and False after a reported exception.
        Return result
    End Function


#End Region


End Class
