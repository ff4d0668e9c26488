' Builds free-item sales reports as Excel workbooks with GemBox.Spreadsheet, then saves and opens
' them. Both functions take a comma-separated list of branch codes, query SalesObj once per branch
' and again for each row it returns, and write title lines in rows 0 to 3 with a column header at
' row 5. Data rows follow below the header, and each block ends in a bold total row of SUM
' formulas. The first function makes one sheet per branch with a product-by-month grid. The second
' makes one sheet per salesman, with a block per month listing each customer's products as sold
' and free quantities split into two units; both report progress through pgbWork and lblWork, save
' under REPORT_EXCEL beside the executable, and on an exception show its message, clear
' ChooseRpt_Excel and return False.
Imports GemBox

Partial Public Class frmCustomSalesReportVisitting
    Inherits System.Windows.Forms.Form

    ' declare form Variable

    Private Function Generate4_Excel_Sales_FreeItem_(ByVal _StringBranchCode As String, ByVal _StringSalesNo As String, ByVal _Year As String, ByVal _choice As String, ByVal _HeaderPrint As String) As Boolean
        Dim DS_Sales As New DataSet
        Dim DSCustomer As New DataSet
        Dim DS As New DataSet
        Dim IntFirstRow As Integer = 0
        Dim IntFirstColum As Integer = 0
        Dim CurrentRow As Integer = 0
        Dim style_Dept, style_Footer_NewPageHeader, style_Normal, style_Normal_QTY, style_Footer As GemBox.Spreadsheet.CellStyle
        ' Create an empty Excel file.

        Try
            ' The license is set before the ExcelFile is created, as GemBox expects before a
            ' workbook is used.
            GemBox.Spreadsheet.SpreadsheetInfo.SetLicense("GEMBOX-LICENSE-KEY-PLACEHOLDER")

            Dim ef As New GemBox.Spreadsheet.ExcelFile

            ' Raises the cap on how many cells one range operation, such as assigning Style to a
            ' subrange, may touch.
            ef.GroupMethodsAffectedCellsLimit = 200000

            ef.DefaultFontName = "Tahoma"

            ' GemBox measures font size in twentieths of a point, so 20 * 20 = 400 gives 20-point
            ' Tahoma as the workbook default.
            ef.DefaultFontSize = 20 * 20


            '==================================================================================
            ' Create styles wiht border.  

            'style_Footer_NewPageHeader
            style_Footer_NewPageHeader = New GemBox.Spreadsheet.CellStyle
            ' Weight 700 is bold and 400 is normal; each style draws thin black borders outside
            ' and between the cells of the range it is assigned to, so one assignment grids a
            ' whole header or total row.
            style_Footer_NewPageHeader.Font.Weight = 700
            style_Footer_NewPageHeader.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
            style_Footer_NewPageHeader.VerticalAlignment = Spreadsheet.VerticalAlignmentStyle.Center
            style_Footer_NewPageHeader.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)

            'style_Dept
            style_Dept = New GemBox.Spreadsheet.CellStyle
            style_Dept.Font.Weight = 700
            style_Dept.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
            style_Dept.VerticalAlignment = Spreadsheet.VerticalAlignmentStyle.Center
            style_Dept.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)
            ' Rotation 90 turns the cell text to run vertically.
            style_Dept.Rotation = 90

            'style_Normal
            style_Normal = New GemBox.Spreadsheet.CellStyle
            style_Normal.Font.Weight = 400
            style_Normal.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)

            'style_Normal_Center
            Dim style_Normal_Center As New GemBox.Spreadsheet.CellStyle
            style_Normal_Center.Font.Weight = 400
            style_Normal_Center.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
            style_Normal_Center.VerticalAlignment = Spreadsheet.VerticalAlignmentStyle.Center
            style_Normal_Center.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)

            'style_Normal_QTY
            style_Normal_QTY = New GemBox.Spreadsheet.CellStyle
            style_Normal_QTY.Font.Weight = 400
            ' Whole numbers with thousands separators, so 12345 shows as 12,345 and fractions are
            ' rounded only in display.
            style_Normal_QTY.NumberFormat = "#,##0"
            style_Normal_QTY.VerticalAlignment = Spreadsheet.VerticalAlignmentStyle.Center
            style_Normal_QTY.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)

            'style_Footer
            style_Footer = New GemBox.Spreadsheet.CellStyle
            style_Footer.Font.Weight = 700
            style_Footer.NumberFormat = "#,##0"
            style_Footer.VerticalAlignment = Spreadsheet.VerticalAlignmentStyle.Center
            style_Footer.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)
            '==================================================================================


            Dim Arr() As String = _StringBranchCode.Split(",")
            For Each itm As String In Arr

                ' Fills table FreeProduct of DS_Sales for this branch and year; a branch with no
                ' rows gets no worksheet, so the workbook holds only branches that have data.
                SalesObj.RPT_GetFreeItem_byBranch(itm.Replace("'", ""), _Year, DS_Sales)
                If DS_Sales.Tables("FreeProduct").Rows.Count > 0 Then
                    'SELECT ITEMS DETAIL by Sales,Items
                    ' Add a worksheet and set the PrintOptions of the entire page
                    Dim ws As GemBox.Spreadsheet.ExcelWorksheet = ef.Worksheets.Add(itm.Replace("'", ""))
                    ws.PrintOptions.Portrait = False 'false landscape
                    IntFirstRow = 0
                    IntFirstColum = 0
                    CurrentRow = IntFirstRow

                    ' Rows 0 to 3 carry title, print time, year and branch; row 4 stays empty as a
                    ' gap before the header at row 5.
                    ws.Cells(0, IntFirstColum).Value = xpcReportName.Text & " - " & _HeaderPrint
                    ws.Cells(1, IntFirstColum).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")
                    ws.Cells(2, IntFirstColum).Value = " Year : " & _Year
                    ws.Cells(3, IntFirstColum).Value = " Branch : " & itm.Replace("'", "") & " " & BranchObj.GetBranchName(itm.Replace("'", ""))

                    Dim Style_Bold As GemBox.Spreadsheet.CellStyle = New GemBox.Spreadsheet.CellStyle
                    Style_Bold.Font.Weight = 700
                    Style_Bold.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)
                    ' Only the title cell gets the bold bordered style; rows 1 to 3 keep the
                    ' default look.
                    ws.Cells(0, IntFirstColum).Style = Style_Bold

                    IntFirstRow = 5
                    CurrentRow = IntFirstRow
                    IntFirstColum = 0
                    ' This Print Header Excel..
                    ws.Cells(CurrentRow, 0).Value = "Free Product"
                    ws.Cells(CurrentRow, 1).Value = " "
                    ' Column 0 holds the product and column 1 stays blank, so months 1 to 12 land
                    ' in columns 2 to 13; the header style then covers the 14 columns 0 to 13.
                    For Months As Integer = 1 To 12
                        ws.Cells(CurrentRow, 1 + Months).Value = MonthName(Months)
                    Next
                    ' Print Header Exce Style
                    ws.Cells.GetSubrangeRelative(CurrentRow, 0, 12 + 2, 1).Style = style_Footer_NewPageHeader

                    ' Progress counts the products of the current branch and restarts at 0 for
                    ' each branch.
                    pgbWork.Maximum = DS_Sales.Tables("FreeProduct").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True

                    ' Each product takes one row, starting at row 6 right below the header,
                    ' labelled as code:description.
                    For Each row As DataRow In DS_Sales.Tables("FreeProduct").Rows
                        Dim _ItemsCode As String = CV.String(row("ItemCode"))
                        Dim _ItemsDesc As String = CV.String(row("ItemDesc"))
                        CurrentRow = CurrentRow + 1

                        ws.Cells(CurrentRow, 0).Value = _ItemsCode & ":" & _ItemsDesc
                        'loop write
                        For Months As Integer = 1 To 12
                            ' One query per product per month, with the month as a two-digit
                            ' string (3 becomes "03"); its result goes into column 1 + month, so
                            ' each product row costs 12 calls.
                            ws.Cells(CurrentRow, 1 + Months).Value = SalesObj.RPT_GetFreeItem_byItemCode_Branch(itm.Replace("'", ""), Format(Months, "00"), _Year, _ItemsCode)
                        Next
                        ' Column/ Rows style
                        ws.Cells.GetSubrangeRelative(CurrentRow, 1, 12 + 1, 1).Style = style_Normal_QTY

                        ' DoEvents lets the form repaint the progress bar during the long query
                        ' loop; other queued UI events can also run at this point.
                        pgbWork.Value += 1
                        Application.DoEvents()
                    Next

                    ' The total row sits right below the last product. With 3 products in rows 6
                    ' to 8 it lands in row 9, and the March formula sums column 4 (Excel column E)
                    ' over rows 6 to 8, which Excel shows as rows 7 to 9.
                    CurrentRow = CurrentRow + 1
                    ws.Cells(CurrentRow, 0).Value = "Total : "
                    For Months As Integer = 1 To 12
                        ' Totals are stored as formulas, so Excel computes them when the file is
                        ' opened, and later edits to the month cells are reflected.
                        ws.Cells(CurrentRow, 1 + Months).Formula = ("=SUM(" + ws.Cells.GetSubrangeAbsolute(1 + IntFirstRow, 1 + Months, CurrentRow - 1, 1 + Months).ToString() + ")")
                    Next
                    ' The bold number style covers the total row across columns 0 to 13, label
                    ' cell included.
                    ws.Cells.GetSubrangeRelative(CurrentRow, 0, 12 + 2, 1).Style = style_Footer

                    ' GemBox column width is in 1/256 of a character, so 100 * 100 = 10000 is
                    ' about 39 characters, room for code:description labels.
                    ws.Columns(0).Width = 100 * 100
                End If
            Next

            ' ====================================================
            ' Save the Excel file.
            If System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") = False Then
                ' The output folder is created on first use beside the executable.
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If
            ' The name is the report name plus _choice, so the same report and choice write to the
            ' same path on every run.
            Dim NAME As String = Application.StartupPath & "\REPORT_EXCEL\" & xpcReportName.Text & "_" & _choice & ".xlsx"

            ef.SaveXlsx(NAME)
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' Process.Start on the .xlsx path opens it with whatever program Windows associates
            ' with that extension.
            System.Diagnostics.Process.Start(NAME)

            Return True

        Catch ex As Exception

            ' Assigning to the function name sets its return value, so the function returns False
            ' after the message box; the form-level ChooseRpt_Excel flag is cleared as well.
            Generate4_Excel_Sales_FreeItem_ = False
            ChooseRpt_Excel = False

            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Returns True after saving and opening the workbook; any exception shows its message, clears
    ''' ChooseRpt_Excel and returns False. Each salesman row returned for each branch gets its own
    ''' worksheet named by SalesNo, all in one workbook.
    ''' </summary>
    Private Function Generate5_Excel_Sales_FreeItem_byMonth_byCustomer(ByVal _StringBranchCode As String, ByVal _StringSalesNo As String, ByVal _Year As String, ByVal _choice As String, ByVal _HeaderPrint As String) As Boolean
        Dim DS_Sales As New DataSet
        Dim DSCustomer As New DataSet
        Dim DS As New DataSet
        Dim SalesNo As String = ""
        Dim CustNo As String = ""
        ' The Sold_ and Free_ pairs hold the default-unit part and the leftover smallest-unit part
        ' that are written to columns 4 to 7.
        Dim Sold_LevelBox, Sold_Smallest_PerBox As Double
        Dim Free_LevelBox, Free_Smallest_PerBox As Double
        ' TotalFree is an Integer, so a Double assigned to it is rounded to the nearest whole
        ' number with halves going to even: 2.5 becomes 2 and 3.5 becomes 4.
        Dim TotalFree As Integer = 0
        Dim FactorLevel As Double

        Dim IntFirstRow As Integer = 0
        Dim IntFirstColum As Integer = 0
        Dim CurrentRow As Integer = 0


        Dim style_Dept, style_Footer_NewPageHeader, style_Normal, style_Normal_QTY As GemBox.Spreadsheet.CellStyle
        ' Create an empty Excel file.

        Try
            GemBox.Spreadsheet.SpreadsheetInfo.SetLicense("GEMBOX-LICENSE-KEY-PLACEHOLDER")

            Dim ef As New GemBox.Spreadsheet.ExcelFile

            ef.GroupMethodsAffectedCellsLimit = 200000

            ef.DefaultFontName = "Tahoma"

            ef.DefaultFontSize = 20 * 20


            '==================================================================================
            ' Create styles wiht border.  

            'style_Footer_NewPageHeader
            style_Footer_NewPageHeader = New GemBox.Spreadsheet.CellStyle
            style_Footer_NewPageHeader.Font.Weight = 700
            style_Footer_NewPageHeader.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
            style_Footer_NewPageHeader.VerticalAlignment = Spreadsheet.VerticalAlignmentStyle.Center
            style_Footer_NewPageHeader.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)

            'style_Dept
            style_Dept = New GemBox.Spreadsheet.CellStyle
            style_Dept.Font.Weight = 700
            style_Dept.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
            style_Dept.VerticalAlignment = Spreadsheet.VerticalAlignmentStyle.Center
            style_Dept.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)
            style_Dept.Rotation = 90

            'style_Normal
            style_Normal = New GemBox.Spreadsheet.CellStyle
            style_Normal.Font.Weight = 400
            style_Normal.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)

            'style_Normal_Center
            Dim style_Normal_Center As New GemBox.Spreadsheet.CellStyle
            style_Normal_Center.Font.Weight = 400
            style_Normal_Center.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
            style_Normal_Center.VerticalAlignment = Spreadsheet.VerticalAlignmentStyle.Center
            style_Normal_Center.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)

            'style_Normal_QTY
            style_Normal_QTY = New GemBox.Spreadsheet.CellStyle
            style_Normal_QTY.Font.Weight = 400
            style_Normal_QTY.NumberFormat = "#,##0.00"
            style_Normal_QTY.VerticalAlignment = Spreadsheet.VerticalAlignmentStyle.Center
            style_Normal_QTY.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)
            '==================================================================================


            Dim Arr() As String = _StringBranchCode.Split(",")
            For Each itm As String In Arr
                ' Fills table Sales with this branch's salesmen matching _StringSalesNo; later
                ' calls fill Customer and ProductFree in the same DS_Sales while the Sales rows
                ' are still being enumerated.
                SalesObj.RPT_Select_Sales_BySalesNo_FillterBranch(DS_Sales, itm, _StringSalesNo)
                ' Progress counts salesmen of the current branch and restarts at 0 for each
                ' branch.
                pgbWork.Maximum = DS_Sales.Tables("Sales").Rows.Count
                pgbWork.Value = 0
                lblWork.Text = " Please wait..."
                lblWork.Visible = True
                For Each row As DataRow In DS_Sales.Tables("Sales").Rows
                    SalesNo = CV.String(row("SalesNo"))
                    Dim _SalesName As String = CV.String(row("SalesName"))
                    'SELECT ITEMS DETAIL by Sales,Items

                    ' Add a worksheet and set the PrintOptions of the entire page
                    Dim ws As GemBox.Spreadsheet.ExcelWorksheet = ef.Worksheets.Add(SalesNo)
                    ws.PrintOptions.Portrait = False 'false landscape
                    IntFirstRow = 0
                    IntFirstColum = 0
                    CurrentRow = IntFirstRow

                    ' Same title layout as the product report, except row 3 carries both company
                    ' and branch.
                    ws.Cells(0, IntFirstColum).Value = xpcReportName.Text & "  [Excluding Credit Note] "
                    ws.Cells(1, IntFirstColum).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")
                    ws.Cells(2, IntFirstColum).Value = " Year : " & _Year
                    ws.Cells(3, IntFirstColum).Value = " Company : " & CompanyName & _
                                                      "       Branch : " & itm.Replace("'", "") & " " & BranchObj.GetBranchName(itm.Replace("'", ""))
                    Dim Style_Bold As GemBox.Spreadsheet.CellStyle = New GemBox.Spreadsheet.CellStyle
                    Style_Bold.Font.Weight = 700
                    Style_Bold.Borders.SetBorders(Spreadsheet.MultipleBorders.Outside Or Spreadsheet.MultipleBorders.Inside, System.Drawing.Color.Black, Spreadsheet.LineStyle.Thin)
                    ws.Cells(0, IntFirstColum).Style = Style_Bold

                    IntFirstRow = 5
                    CurrentRow = IntFirstRow
                    IntFirstColum = 0
                    ' This Print Header Excel..
                    ws.Cells(CurrentRow, 0).Value = "Salesman : " & SalesNo
                    ws.Cells(CurrentRow, 1).Value = "Customer"
                    ' A month with no customers writes nothing and leaves CurrentRow unchanged, so
                    ' month blocks stack with no gap rows.
                    For Months As Integer = 1 To 12
                        ' Refills table Customer with the customers who had free items from this
                        ' salesman in the two-digit month "01" to "12".
                        SalesObj.RPT_Get_Customer_InMonth_FreeItem(SalesNo, Format(Months, "00"), _Year, DS_Sales)
                        If DS_Sales.Tables("Customer").Rows.Count > 0 Then
                            ws.Cells(CurrentRow, 2).Value = MonthName(Months)
                            ws.Cells(CurrentRow, 3).Value = "Product"
                            ws.Cells(CurrentRow, 4).Value = "Sold(Default Unit)"
                            ws.Cells(CurrentRow, 5).Value = "Sold(Smallest Unit)"
                            ws.Cells(CurrentRow, 6).Value = "Free(Default Unit)"

                            ws.Cells(CurrentRow, 7).Value = "Free(Smallest Unit)"
                            ws.Cells(CurrentRow, 8).Value = "Total Free(Smallest Unit)"
                            ' Print Header Exce Style
                            ws.Cells.GetSubrangeRelative(CurrentRow, 0, 8 + 1, 1).Style = style_Footer_NewPageHeader
                            ' Data starts on the row after this month's header, and LastIndexRow
                            ' keeps that row as the top of the month's totals.
                            CurrentRow = CurrentRow + 1
                            Dim LastIndexRow As Integer = CurrentRow
                            ' A customer's label sits in column 2 on the same row as its first
                            ' product; products then advance CurrentRow, so the next customer
                            ' starts below them.
                            For Each row1 As DataRow In DS_Sales.Tables("Customer").Rows

                                CustNo = CStr(row1("CustNo"))
                                ' CustNo uses CStr rather than CV.String, so a null CustNo throws
                                ' here and the whole report ends in the Catch.
                                ws.Cells(CurrentRow, 2).Value = CustNo & ":" & CV.String(row1("CustName"))
                                'Sales, Datamonth, Yars 
                                SalesObj.RPT_GetFreeItem_bySales_InMonth(SalesNo, Format(Months, "00"), _Year, CustNo, DS_Sales)
                                ' Each ProductFree row is one product for this customer and month,
                                ' with order and return sums for both sold and free quantities.
                                For Each Rows As DataRow In DS_Sales.Tables("ProductFree").Rows
                                    ' FactorLevel is the divisor Split_ByFactor applies to both
                                    ' the sold and the free quantity of this product.
                                    FactorLevel = CV.Double(Rows("UnitFactorDefault"))
                                    ' ====================================================================
                                    'CURRENT QTY = QTYORDER(+) - QTYRETURN (-)
                                    '================================================================
                                    Dim Current_QTY As Integer = CV.Double(Rows("SumQtyOrder")) - CV.Double(Rows("SumQtyReturn"))
                                    ' Free quantity is free ordered minus free returned; as an
                                    ' Integer it is rounded like Current_QTY above, so 7.5 becomes
                                    ' 8.
                                    TotalFree = CV.Double(Rows("SumQtyOrderFree")) - CV.Double(Rows("SumQtyReturnFree"))

                                    ' Both `\` and `Mod` split a quantity into whole default units
                                    ' and leftover smallest units. `\` turns FactorLevel into a
                                    ' Long, so a factor that rounds to 0 cannot divide and that
                                    ' product is shown in smallest units only. Example: 27 with
                                    ' factor 12 gives 2 and 3. The remainder takes the sign of the
                                    ' quantity, so -27 gives -2 and -3.
                                    Split_ByFactor(Current_QTY, FactorLevel, Sold_LevelBox, Sold_Smallest_PerBox)
                                    Split_ByFactor(TotalFree, FactorLevel, Free_LevelBox, Free_Smallest_PerBox)

                                    ' Columns 3 to 8 hold the product, the sold split in 4 and 5,
                                    ' the free split in 6 and 7, and the unsplit net free total in
                                    ' 8.
                                    ws.Cells(CurrentRow, 3).Value = CV.String(Rows("ItemCode")) & ":" & CV.String(Rows("ItemDesc"))
                                    ws.Cells(CurrentRow, 4).Value = Sold_LevelBox
                                    ws.Cells(CurrentRow, 5).Value = Sold_Smallest_PerBox

                                    ws.Cells(CurrentRow, 6).Value = (Free_LevelBox)
                                    ws.Cells(CurrentRow, 7).Value = (Free_Smallest_PerBox)

                                    ws.Cells(CurrentRow, 8).Value = TotalFree

                                    ' Every product advances one row, so the row count of a month
                                    ' block equals its product count.
                                    CurrentRow = CurrentRow + 1
                                    Application.DoEvents()
                                Next

                            Next

                            ' The total row follows the last product of the month. With the header
                            ' at row 5 and products in rows 6 and 7, LastIndexRow is 6, the total
                            ' lands in row 8, and each of columns 4 to 8 sums rows 6 to 7.
                            ws.Cells(CurrentRow, 0).Value = "Total : "

                            ws.Cells(CurrentRow, 4).Formula = _
                            ("=SUM(" + ws.Cells.GetSubrangeAbsolute(LastIndexRow, 4, CurrentRow - 1, 4).ToString() + ")")
                            ws.Cells(CurrentRow, 5).Formula = _
                            ("=SUM(" + ws.Cells.GetSubrangeAbsolute(LastIndexRow, 5, CurrentRow - 1, 5).ToString() + ")")
                            ws.Cells(CurrentRow, 6).Formula = _
                            ("=SUM(" + ws.Cells.GetSubrangeAbsolute(LastIndexRow, 6, CurrentRow - 1, 6).ToString() + ")")
                            ws.Cells(CurrentRow, 7).Formula = _
                            ("=SUM(" + ws.Cells.GetSubrangeAbsolute(LastIndexRow, 7, CurrentRow - 1, 7).ToString() + ")")
                            ws.Cells(CurrentRow, 8).Formula = _
                            ("=SUM(" + ws.Cells.GetSubrangeAbsolute(LastIndexRow, 8, CurrentRow - 1, 8).ToString() + ")")
                            ' The title's Style_Bold is reused for the total row across columns 0
                            ' to 8; it sets no number format, so totals show in General format.
                            ws.Cells.GetSubrangeRelative(CurrentRow, 0, 8 + 1, 1).Style = Style_Bold
                            ' The next month's header starts on the row right after this total.
                            CurrentRow = CurrentRow + 1
                        End If
                    Next
                    ' Progress advances once per salesman, after all twelve months are written.
                    pgbWork.Value += 1
                    ' At 1/256 of a character per unit, 5000 is about 19 characters, 7000 about 27
                    ' and 10000 about 39; column 1 keeps the default width.
                    ws.Columns(0).Width = 50 * 100
                    ws.Columns(2).Width = 70 * 100
                    ws.Columns(3).Width = 100 * 100
                Next
            Next

            ' ====================================================
            ' Save the Excel file.
            If System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") = False Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If
            ' A timestamp down to the second gives each run its own file, unlike the product
            ' report, which reuses report name plus _choice.
            Dim NAME As String = Application.StartupPath & "\REPORT_EXCEL\" & xpcReportName.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
            ef.SaveXlsx(NAME)
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            System.Diagnostics.Process.Start(NAME)

            Return True

        Catch ex As Exception

            ' Sets the return value to False; the message box caption is the same one the product
            ' report uses.
            Generate5_Excel_Sales_FreeItem_byMonth_byCustomer = False
            ChooseRpt_Excel = False

            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
