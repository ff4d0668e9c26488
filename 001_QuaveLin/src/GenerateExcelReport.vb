' Builds sales, outstanding-balance and incentive workbooks for the Windows Forms report screens.
' Some generators fill Excel templates through Office Interop; others draw sheets from scratch
' with GemBox.Spreadsheet. Each generator resets the Shared result flag, fills DataSets through
' Report query methods, and walks their rows while advancing a ProgressBar and Label passed by
' reference. It then saves under the REPORT_EXCEL folder beside the executable. The flag turns
' True once the save returns, and the Finally or save block tests it before opening the saved
' file.
Imports System.Globalization
Imports System.Threading
Imports Microsoft.Office.Interop
Imports GemBox.Spreadsheet

Public Class GenerateExcelReport

    ''' <summary>
    ''' Outcome flag shared by every generator, since it is Shared rather than local. Each generator
    ''' sets it False on entry, and the working ones set it True once their save call returns. Their
    ''' Finally or save handlers read it back before launching the file, so it holds whatever the
    ''' generator that wrote last left in it.
    ''' </summary>
    Private Shared result As Boolean = False


    ''' <summary>
    ''' Drops the .NET wrapper's reference to a COM object, so the Excel process is not kept alive
    ''' from the .NET side. Passing Nothing makes ReleaseComObject throw, and the Catch swallows
    ''' that. This happens when a GoTo reaches the release labels before the worksheet or workbook
    ''' variable was assigned.
    ''' </summary>
    Private Shared Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Runs whether or not the release worked; forcing a collection clears wrappers no
            ' longer referenced so they do not hold Excel open after Quit.
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the 8_template workbook with one row per product and saves it as 72N.xlsx. For each
    ''' column pair whose header sits in template row 4, it writes the quantity and net amount sold
    ''' between the two dates. Template row 7 is the model row copied downward, so template content
    ''' below it moves down by the number of products. Returns the Shared result flag; errors are
    ''' shown in message boxes rather than thrown to the caller.
    ''' </summary>
    Friend Shared Function generate_8_template_excel(ByRef progress As System.Windows.Forms.ProgressBar, ByRef work As System.Windows.Forms.Label, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        result = False

        Dim xCultureInfo As System.Globalization.CultureInfo = New CultureInfo("en-US")
        ' Switches the calling thread to en-US so culture-dependent values handed to Excel in this
        ' method follow that culture; the change is not undone and stays in force for the thread
        ' after return.
        Thread.CurrentThread.CurrentCulture = xCultureInfo

        Dim InvReport As New Report
        ' The template is read from the Template folder beside the executable and is not written
        ' back. Output goes to REPORT_EXCEL under a fixed name, so each run replaces the previous
        ' 72N.xlsx.
        Dim SourceFileName As String = "8_template.xlsx"
        Dim TargetFileName As String = "72N.xlsx"
        Dim ds As DataSet
        Dim dt As DataTable

        Dim excelApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim excelWorkbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim excelWorksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        Try
            ' Starts a separate Excel process, invisible by default, which the Quit and
            ' releaseObject calls at the labels below and in Finally are there to shut down.
            excelApp = New Microsoft.Office.Interop.Excel.ApplicationClass()

            Try
                ' An open failure jumps straight to QuitExcel, since no workbook or sheet exists
                ' yet to release and the save is skipped, leaving the flag False.
                excelWorkbook = excelApp.Workbooks.Open(IO.Path.Combine(Application.StartupPath & "\Template", SourceFileName))
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Excel Open")
                GoTo QuitExcel
            End Try

            Try
                ' Interop collections are 1-based, so Item(1) is the first sheet of the template.
                ' Failure here jumps to DeletePath, which releases the workbook already opened
                ' before quitting.
                excelWorksheet = excelWorkbook.Worksheets.Item(1)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Excel Sheet")
                GoTo DeletePath
            End Try

            '-----------------------------------------------------------------------------------------------------------------------
            ds = New DataSet
            ' Class codes are passed as one pre-quoted list text. The code below reads a table
            ' named Products from this DataSet, using its ItemCode, ShortName, ItemDesc and
            ' unitprice_1 columns.
            InvReport.Select_Products_by_ClassCode(ds, "'2','3','4','5'")

            '-----------------------------------------------------------------------------------------------------------------------
            Dim ds_Sales As New DataSet
            ' Sales rows for the same class list and date range go into a separate DataSet. The
            ' loop reads its SalesData table through branchcode, supno, itemcode, qty and
            ' netamount.
            InvReport.Select_SalesData_by_SupNo(ds_Sales, xFromDate, xToDate, "'2','3','4','5'")
            '-----------------------------------------------------------------------------------------------------------------------

            progress.Maximum = ds.Tables("Products").Rows.Count
            ' The bar counts products, one step per worksheet row. Its Maximum also sizes the row
            ' insert below, so it must be set before that insert.
            progress.Value = 0

            Dim No As Integer = 1
            Dim xItemCode As String = ""
            Dim xShortName As String = ""
            Dim xSalesNo As String = ""
            Dim xFilter As String = ""

            ' Row 7 is the formatted model row. Copy puts it on the clipboard, and Insert with
            ' xlShiftDown inserts the copied row into each target row. For three products, rows
            ' 8:10 receive copies, pushing the template's original row 8 and below down to row 11.
            Dim MergeRange As Microsoft.Office.Interop.Excel.Range = excelWorksheet.Rows("7:7")
            Dim EndRange As Microsoft.Office.Interop.Excel.Range = excelWorksheet.Rows("8:" & (7 + progress.Maximum).ToString)
            MergeRange.Copy()
            EndRange.Insert(Microsoft.Office.Interop.Excel.XlInsertShiftDirection.xlShiftDown, MergeRange)

            ' Interop Cells takes a 1-based row and column, so (3,1) is A3. The GemBox generators
            ' further down use 0-based indices instead.
            excelWorksheet.Cells(3, 1) = "ยอดขาย วันที่ : " & CV.StringDDMMMYYYY(xFromDate, " ") & " ถึง " & CV.StringDDMMMYYYY(xToDate, " ")

            ' Int16 holds row and column positions. A product count that pushes R past 32767
            ' raises an overflow, which the outer Catch reports.
            Dim R As Int16 = 7
            Dim C As Int16 = 1

            For Each dr As DataRow In ds.Tables("Products").Rows
                xItemCode = CV.String(dr("ItemCode"))
                xShortName = CV.String(dr("ShortName"))
                ' A product with an empty short name falls back to its ItemDesc text as the
                ' display name.
                If xShortName.Length = 0 OrElse String.IsNullOrEmpty(xShortName) Then
                    xShortName = CV.String(dr("ItemDesc"))
                End If

                ' Shows the item being written. The label only repaints because DoEvents is pumped
                ' at the end of the iteration.
                work.Text = xItemCode

                C = 1
                ' Fixed columns A to D hold the running number, item code, display name and unit
                ' price; sales columns start at E.
                excelWorksheet.Cells(R, C) = No

                excelWorksheet.Cells(R, C + 1) = xItemCode
                excelWorksheet.Cells(R, C + 2) = xShortName
                excelWorksheet.Cells(R, C + 3) = CV.Double(dr("unitprice_1"))

                ' Scans template row 4 from column E, two columns per entry (quantity, then net
                ' amount), and stops at the first blank header. For headers E4=S01, G4=XXX and I4
                ' blank, E:F get S01's figures, G:H get the XXX totals, and the scan ends at I.
                C = 5
                Do
                    ' Row 4 is read again on every product row, so one header set governs all
                    ' rows. A blank header both skips the write block and ends the loop.
                    xSalesNo = CV.String(excelWorksheet.Cells(4, C).Value)
                    If xSalesNo.Length > 0 Then

                        ' The XXX marker, matched case-insensitively, selects the total over other
                        ' branches instead of one supno.
                        If xSalesNo.ToUpper.Equals("XXX") Then

                            ' Sums every sales row for this item whose branchcode is not 00,
                            ' across all supno values.
                            xFilter = "branchcode<>'00' and itemcode=" & CSQ(xItemCode)

                            dt = ds_Sales.Tables("SalesData")
                            ' Compute returns DBNull when no row matches. That value reaches the
                            ' cell only through CV.Integer and CV.Double.
                            excelWorksheet.Cells(R, C) = CV.Integer(dt.Compute("sum(qty)", xFilter))
                            excelWorksheet.Cells(R, C + 1) = CV.Double(dt.Compute("sum(netamount)", xFilter))

                            dt = Nothing

                        Else
                            ' Any other header text is used as a supno and matched against branch
                            ' 00 rows of this item.
                            xFilter = "branchcode='00' and supno=" & CSQ(xSalesNo) & " and itemcode=" & CSQ(xItemCode)
                            ' Only the first matching row is written and further matches are not
                            ' added. The cell is therefore complete only when SalesData holds at
                            ' most one branch 00 row per supno and item.
                            Dim drs_salesData As DataRow() = ds_Sales.Tables("SalesData").Select(xFilter)

                            If drs_salesData.Length > 0 Then
                                excelWorksheet.Cells(R, C) = drs_salesData(0)("qty")
                                excelWorksheet.Cells(R, C + 1) = drs_salesData(0)("netamount")
                            Else
                                ' Writes explicit zeros so the row shows 0 rather than whatever
                                ' the copied model row carried.
                                excelWorksheet.Cells(R, C).Value = 0
                                excelWorksheet.Cells(R, C + 1).Value = 0
                            End If

                        End If
                        ' Moves past the quantity and amount pair. It sits inside the non-blank
                        ' branch because a blank header ends the loop anyway.
                        C = C + 2
                    End If

                Loop Until (xSalesNo.Equals("") OrElse xSalesNo.Length = 0 OrElse String.IsNullOrEmpty(xSalesNo))

                ' No numbers rows from 1, and R moves down one row per product. Both advance even
                ' when no sales column was found in row 4.
                No = No + 1
                R = R + 1

                progress.Value += 1
                ' DoEvents lets the form repaint the progress bar and label during this
                ' single-threaded loop, and lets other pending UI events run before the next
                ' product.
                Application.DoEvents()
            Next

            ' Suppresses Excel's overwrite prompt, so SaveAs replaces an existing 72N.xlsx without
            ' waiting on a dialog in the invisible instance.
            excelApp.DisplayAlerts = False

            ' Creates REPORT_EXCEL on first use; CreateDirectory would also succeed if the folder
            ' already existed.
            If Not (IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If
            ' SaveAs writes the filled copy under the output name and leaves the template file as
            ' it was.
            excelWorkbook.SaveAs(IO.Path.Combine(Application.StartupPath & "\REPORT_EXCEL", TargetFileName))

            ' Set as soon as SaveAs returns; the Finally block reads this value before launching
            ' the file.
            result = True

            MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)

' Reached on the normal path and from the sheet-lookup failure. On the failure path the worksheet
' is still Nothing, and releaseObject swallows that.
DeletePath:
            releaseObject(excelWorksheet)
            releaseObject(excelWorkbook)

' Also reached from the open failure, when only the Application exists. Quit errors are swallowed
' here so they do not reach the outer Catch and its error dialog.
QuitExcel:
            Try
                excelApp.Quit()
            Catch ex As Exception

            End Try

            releaseObject(excelApp)

        Catch ex As Exception
            ' Errors raised after Excel started land here. The flag stays False, and Finally still
            ' runs the shutdown calls.
            MessageBox.Show(ex.Message, "generate_Excel_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally repeats the releases and Quit. This is what shuts Excel down when an
            ' exception left the main path before the labels were reached. On the normal path,
            ' these calls run a second time inside their swallowing Try/Catch wrappers.
            releaseObject(excelWorksheet)
            releaseObject(excelWorkbook)

            Try
                excelApp.Quit()
            Catch ex As Exception

            End Try
            releaseObject(excelApp)

            '---------------------------------
            ' The workbook is opened with the program associated with .xlsx, and only after the
            ' SaveAs above succeeded.
            If result = True Then
                System.Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath & "\REPORT_EXCEL", TargetFileName))
            End If
            '----------------------------------
        End Try

        ' False when any step failed or a jump skipped the save; True only after SaveAs returned.
        Return result
    End Function

    ''' <summary>
    ''' Resets the shared flag and returns False without building a workbook.
    ''' </summary>
    Friend Shared Function generate_9_template_excel(ByRef progress As System.Windows.Forms.ProgressBar, ByRef work As System.Windows.Forms.Label, ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        result = False


        Return result
    End Function

    ''' <summary>
    ''' Builds a one-sheet GemBox workbook with one row per salesman of the branch and supervisor,
    ''' and one quantity/amount column pair per product in the full product list. A per-row SUM pair
    ''' sits at the right. When at least one salesman row exists, a grand-total row and a note
    ''' follow. Saves as 72O.xlsx and returns the shared flag.
    ''' </summary>
    Friend Shared Function generate_9_excel(ByRef progress As System.Windows.Forms.ProgressBar, ByRef work As System.Windows.Forms.Label _
                                           , ByVal xCompanyName As String, ByVal xBranchCode As String, ByVal xBranchName As String _
                                           , ByVal xSupNo As String, ByVal xSupName As String _
                                           , ByVal xFromDate As String, ByVal xToDate As String) As Boolean
        result = False

        Dim InvReport As New Report

        Try
            ' GemBox needs its license call before an ExcelFile is used; the key text is passed as
            ' it stands.
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

            ' The GroupMethodsAffectedCellsLimit setting that follows raises GemBox's cap on how
            ' many cells one range operation may touch, such as styling a whole
            ' GetSubrangeAbsolute block.
            Dim excelFile As ExcelFile = New ExcelFile()
            ' Path limit for ismaxRow is 315, but not limit for GemBox.Spreadsheet...
            ' Path limit for ismaxColumn is 15, but not limit for GemBox.Spreadsheet...
            excelFile.GroupMethodsAffectedCellsLimit = 200000
            excelFile.DefaultFontName = "Tahoma"
            ' GemBox font size is in twips (1/20 point), so 280 is 14 pt and 240 below is 12 pt.
            excelFile.DefaultFontSize = 280

            ' create style
            Dim letterHeadTitleStyle As CellStyle = New CellStyle
            ' In GemBox's weight scale, 700 is bold and 400 is normal.
            letterHeadTitleStyle.Font.Weight = 700
            letterHeadTitleStyle.Font.Size = 280
            Dim titleStyle As CellStyle = New CellStyle
            titleStyle.Font.Weight = 700
            titleStyle.Font.Size = 240
            Dim subTitleStyle As CellStyle = New CellStyle
            subTitleStyle.Font.Weight = 700

            Dim headTitleStyle As CellStyle = New CellStyle
            headTitleStyle.Font.Weight = 700
            headTitleStyle.Font.Size = 240
            headTitleStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            headTitleStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            headTitleStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim headTextStyle As CellStyle = New CellStyle
            headTextStyle.Font.Weight = 700
            headTextStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            headTextStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim mainAlignMiddleStyle As CellStyle = New CellStyle
            mainAlignMiddleStyle.Font.Weight = 400
            mainAlignMiddleStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            mainAlignMiddleStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim mainAlignCenterStyle As CellStyle = New CellStyle
            mainAlignCenterStyle.Font.Weight = 400
            mainAlignCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            mainAlignCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            mainAlignCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim mainAlignRightStyle As CellStyle = New CellStyle
            mainAlignRightStyle.Font.Weight = 400
            mainAlignRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            mainAlignRightStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            mainAlignRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            ' Light blue solid fill with a black outline, applied to the two header rows of the
            ' summary sheet.
            Dim subTitleBackColorBlueCenterStyle As CellStyle = New CellStyle
            subTitleBackColorBlueCenterStyle.Font.Weight = 700
            subTitleBackColorBlueCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            subTitleBackColorBlueCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorBlueCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorBlueCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorYellowCenterStyle As CellStyle = New CellStyle
            subTitleBackColorYellowCenterStyle.Font.Weight = 700
            subTitleBackColorYellowCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            subTitleBackColorYellowCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorYellowCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorYellowCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorSalmonCenterStyle As CellStyle = New CellStyle
            subTitleBackColorSalmonCenterStyle.Font.Weight = 700
            subTitleBackColorSalmonCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            subTitleBackColorSalmonCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorSalmonCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorSalmonCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorGreenCenterStyle As CellStyle = New CellStyle
            subTitleBackColorGreenCenterStyle.Font.Weight = 700
            subTitleBackColorGreenCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            subTitleBackColorGreenCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorGreenCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorGreenCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleWrapBackColorBlueCenterStyle As CellStyle = New CellStyle
            subTitleWrapBackColorBlueCenterStyle.WrapText = True
            subTitleWrapBackColorBlueCenterStyle.Font.Weight = 700
            subTitleWrapBackColorBlueCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            subTitleWrapBackColorBlueCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleWrapBackColorBlueCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleWrapBackColorBlueCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleWrapBackColorSalmonCenterStyle As CellStyle = New CellStyle
            subTitleWrapBackColorSalmonCenterStyle.WrapText = True
            subTitleWrapBackColorSalmonCenterStyle.Font.Weight = 700
            subTitleWrapBackColorSalmonCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            subTitleWrapBackColorSalmonCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleWrapBackColorSalmonCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleWrapBackColorSalmonCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleWrapBackColorGreenCenterStyle As CellStyle = New CellStyle
            subTitleWrapBackColorGreenCenterStyle.WrapText = True
            subTitleWrapBackColorGreenCenterStyle.Font.Weight = 700
            subTitleWrapBackColorGreenCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            subTitleWrapBackColorGreenCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleWrapBackColorGreenCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleWrapBackColorGreenCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorBlueRightStyle As CellStyle = New CellStyle
            subTitleBackColorBlueRightStyle.Font.Weight = 700
            subTitleBackColorBlueRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            subTitleBackColorBlueRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorBlueRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorYellowRightStyle As CellStyle = New CellStyle
            subTitleBackColorYellowRightStyle.Font.Weight = 700
            subTitleBackColorYellowRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            subTitleBackColorYellowRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorYellowRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorSalmonRightStyle As CellStyle = New CellStyle
            subTitleBackColorSalmonRightStyle.Font.Weight = 700
            subTitleBackColorSalmonRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            subTitleBackColorSalmonRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorSalmonRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorGreenRightStyle As CellStyle = New CellStyle
            subTitleBackColorGreenRightStyle.Font.Weight = 700
            subTitleBackColorGreenRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            subTitleBackColorGreenRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorGreenRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorBlueStyle As CellStyle = New CellStyle
            calculateBackColorBlueStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            calculateBackColorBlueStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorBlueStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorYellowStyle As CellStyle = New CellStyle
            calculateBackColorYellowStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            calculateBackColorYellowStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorYellowStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorSalmonStyle As CellStyle = New CellStyle
            calculateBackColorSalmonStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            calculateBackColorSalmonStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorSalmonStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorGreenStyle As CellStyle = New CellStyle
            calculateBackColorGreenStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            calculateBackColorGreenStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorGreenStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            ' Bold, right-aligned, outlined style for the grand-total figures.
            Dim calculateTotalStyle As CellStyle = New CellStyle
            calculateTotalStyle.Font.Weight = 700
            calculateTotalStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateTotalStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim headTotalStyle As CellStyle = New CellStyle
            headTotalStyle.Font.Weight = 700
            headTotalStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            ' Set all to go black
            headTotalStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            Dim alignCenterStyle As CellStyle = New CellStyle
            alignCenterStyle.Font.Weight = 400
            alignCenterStyle.Font.Color = Color.Salmon
            alignCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left


            Dim footMemoStyle As CellStyle = New CellStyle
            footMemoStyle.Font.Weight = 400
            footMemoStyle.Font.Color = Color.Green
            footMemoStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left

            ' Red, left-aligned text for the note written under the total row.
            Dim alignLeftStyle As CellStyle = New CellStyle
            alignLeftStyle.Font.Weight = 400
            alignLeftStyle.Font.Color = Color.Red
            alignLeftStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left

            '-----------------------------------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------------------------------
            Dim ds_All As DataSet = New DataSet
            ' Columns come from the complete product list, not from what was sold, so a product
            ' without sales still gets a zero pair. Every later loop over this table starts at
            ' column D and moves C by two in the same row order. That keeps headers, merges,
            ' styles, values, formats and widths aligned.
            InvReport.Select_Products__All(ds_All)

            Dim ds As DataSet = New DataSet
            ' Both tables land in the same DataSet. Salesman drives the rows, and SalesData,
            ' filtered per salesman and item, fills the cells.
            InvReport.Select_Salesman_by_Branch_Sup(ds, xBranchCode, xSupNo)
            InvReport.Select_SalesData_by_Branch_Sup(ds, xBranchCode, xSupNo, xFromDate, xToDate)

            '-----------------------------------------------------------------------------------------------------------------------

            progress.Maximum = ds.Tables("Salesman").Rows.Count
            ' The bar counts salesmen, one step per data row.
            progress.Value = 0

            ' Start Worksheet
            ' Report Summary Data.
            Dim worksheet1 As ExcelWorksheet = excelFile.Worksheets.Add("Total")
            ' GemBox cells take 0-based row and column indices, so (0,0) is A1.
            Dim R As Int16 = 0
            Dim C As Int16 = 0
            ' Landscape printing for the wide block of product columns.
            worksheet1.PrintOptions.Portrait = False
            worksheet1.Cells(0, 0).Value = xCompanyName
            worksheet1.Cells(1, 0).Value = "Summary Sales Report by Salesman / Item / Quantity / Net Amount "
            worksheet1.Cells(2, 0).Value = "Supervisor : " & xSupNo & " " & xSupName
            worksheet1.Cells(2, 3).Value = "Branch : " & xBranchCode & " " & xBranchName
            worksheet1.Cells(3, 0).Value = "ยอดขาย วันที่ : " & CV.StringDDMMMYYYY(xFromDate, " ") & " ถึง " & CV.StringDDMMMYYYY(xToDate, " ")
            ' The header occupies row indices 5 and 6 (Excel rows 6 and 7). The first holds
            ' captions and product names, the second the quantity and amount sub-captions.
            R = 5
            C = 0
            Dim xRowIndex As Integer = R
            worksheet1.Cells(R, C).Value = "ที่"
            worksheet1.Cells(R, C + 1).Value = "Sales No"
            worksheet1.Cells(R, C + 2).Value = "ชื่อพนักงานขาย"
            C = C + 3

            Dim xShortName As String = ""
            For Each dr As DataRow In ds_All.Tables("Products").Rows
                xShortName = CV.String(dr("ShortName"))
                If xShortName.Length = 0 OrElse String.IsNullOrEmpty(xShortName) Then
                    xShortName = CV.String(dr("ItemDesc"))
                End If
                worksheet1.Cells(R, C).Value = xShortName
                worksheet1.Cells(R + 1, C).Value = "จำนวน"
                worksheet1.Cells(R + 1, C + 1).Value = "ยอดขาย"

                C = C + 2
                Application.DoEvents()
            Next

            ' Caption for the right-hand total pair, written at the column the product loop left
            ' behind.
            worksheet1.Cells(R, C).Value = "รวมทุกกลุ่ม Sales"
            worksheet1.Cells(R + 1, C).Value = "จำนวน"
            worksheet1.Cells(R + 1, C + 1).Value = "ยอดขาย"

            ' Rows 0, 1 and 3 span A:E. Row 2 stays unmerged because it holds two captions, at A
            ' and D.
            worksheet1.Cells.GetSubrangeAbsolute(0, 0, 0, 4).Merged = True
            worksheet1.Cells.GetSubrangeAbsolute(1, 0, 1, 4).Merged = True
            worksheet1.Cells.GetSubrangeAbsolute(3, 0, 3, 4).Merged = True
            worksheet1.Cells(0, 0).Style = letterHeadTitleStyle
            worksheet1.Cells(1, 0).Style = titleStyle
            worksheet1.Cells(2, 0).Style = subTitleStyle
            worksheet1.Cells(2, 3).Style = subTitleStyle
            worksheet1.Cells(3, 0).Style = subTitleStyle

            C = 0
            ' The first three captions span both header rows, so their lower cells are merged into
            ' them.
            worksheet1.Cells.GetSubrangeAbsolute(xRowIndex, C, xRowIndex + 1, C).Merged = True
            worksheet1.Cells.GetSubrangeAbsolute(xRowIndex, C + 1, xRowIndex + 1, C + 1).Merged = True
            worksheet1.Cells.GetSubrangeAbsolute(xRowIndex, C + 2, xRowIndex + 1, C + 2).Merged = True
            C = C + 3
            For Each dr As DataRow In ds_All.Tables("Products").Rows
                ' Each product name spans its quantity and amount columns in the first header row.
                worksheet1.Cells.GetSubrangeAbsolute(xRowIndex, C, xRowIndex, C + 1).Merged = True
                C = C + 2
                Application.DoEvents()
            Next
            worksheet1.Cells.GetSubrangeAbsolute(xRowIndex, C, xRowIndex, C + 1).Merged = True

            C = 0
            worksheet1.Cells(xRowIndex, C).Style = subTitleBackColorBlueCenterStyle
            worksheet1.Cells(xRowIndex, C + 1).Style = subTitleBackColorBlueCenterStyle
            worksheet1.Cells(xRowIndex, C + 2).Style = subTitleBackColorBlueCenterStyle
            C = C + 3
            For Each dr As DataRow In ds_All.Tables("Products").Rows
                worksheet1.Cells(xRowIndex, C).Style = subTitleBackColorBlueCenterStyle
                worksheet1.Cells(xRowIndex + 1, C).Style = subTitleBackColorBlueCenterStyle
                worksheet1.Cells(xRowIndex + 1, C + 1).Style = subTitleBackColorBlueCenterStyle
                C = C + 2
                Application.DoEvents()
            Next
            ' The total pair's header gets the yellow fill, which sets it apart from the blue
            ' product headers.
            worksheet1.Cells(xRowIndex, C).Style = subTitleBackColorYellowCenterStyle
            worksheet1.Cells(xRowIndex + 1, C).Style = subTitleBackColorYellowCenterStyle
            worksheet1.Cells(xRowIndex + 1, C + 1).Style = subTitleBackColorYellowCenterStyle

            ' Data starts right under the two-row header. xStart keeps that row for the
            ' column-total ranges and for the test after the loop.
            R = 7
            C = 0
            Dim xStart As Integer = R
            Dim xNo As Integer = 0
            Dim xFilter As String = ""
            Dim xSalesNo As String
            Dim xQTY As Integer = 0

            ' Start Sales Detail
            For Each dr As DataRow In ds.Tables("Salesman").Rows
                xSalesNo = CV.String(dr("SalesNo"))

                ' Shows the salesman being written; it repaints through the DoEvents calls in the
                ' loop.
                work.Text = "Salesman ==> " & xSalesNo

                ' Cell references for this row are collected product by product as comma-separated
                ' text. They become the arguments of the row's two SUM formulas.
                Dim xSumQTY As String = ""
                Dim xSumAmount As String = ""


                C = 0
                xNo = xNo + 1
                ' Running number, salesman code and salesman name fill A to C.
                worksheet1.Cells(R, C).Value = xNo
                worksheet1.Cells(R, C + 1).Value = xSalesNo
                worksheet1.Cells(R, C + 2).Value = CV.String(dr("SalesName"))
                C = C + 3

                ' For each product, the first SalesData row matching this salesman and item
                ' supplies the values; further matches are ignored.
                For Each dr_All As DataRow In ds_All.Tables("Products").Rows
                    xFilter = "salesno=" & CSQ(xSalesNo) & " and itemcode=" & CSQ(CV.String(dr_All("ItemCode")))
                    Dim drs_salesData As DataRow() = ds.Tables("SalesData").Select(xFilter)

                    If drs_salesData.Length > 0 Then

                        xQTY = CV.Integer(drs_salesData(0)("qty"))
                        ' The quantity cell shows the net pieces, as 72N's quantity cells do, so
                        ' every product's cell and the row total count in one unit.
                        worksheet1.Cells(R, C).Value = xQTY


                        ' The net amount is written as the raw DataRow value, without conversion,
                        ' while qty went through CV.Integer.
                        worksheet1.Cells(R, C + 1).Value = drs_salesData(0)("netamount")
                    Else
                        ' No matching sale writes zeros, so every product cell holds a value for
                        ' the SUM formulas and number formats.
                        worksheet1.Cells(R, C).Value = 0
                        worksheet1.Cells(R, C + 1).Value = 0
                    End If

                    If xSumQTY.Length > 0 Then
                        xSumQTY = xSumQTY & ","
                    End If
                    ' A one-cell GetSubrangeAbsolute yields that cell's reference text, which is
                    ' appended to the quantity list; the amount list below gets the neighbouring
                    ' column.
                    xSumQTY = xSumQTY & worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C).ToString
                    If xSumAmount.Length > 0 Then
                        xSumAmount = xSumAmount & ","
                    End If
                    xSumAmount = xSumAmount & worksheet1.Cells.GetSubrangeAbsolute(R, C + 1, R, C + 1).ToString

                    C = C + 2

                    Application.DoEvents()
                Next

                ' Row totals list cells instead of one contiguous range, because quantity and
                ' amount columns alternate. With two products, the quantity total in H8 sums D8
                ' and F8, and the amount total in I8 sums E8 and G8.
                worksheet1.Cells(R, C).Formula = "=SUM(" & xSumQTY & ")"
                worksheet1.Cells(R, C + 1).Formula = "=SUM(" & xSumAmount & ")"
                R = R + 1
                progress.Value += 1
                Application.DoEvents()
            Next

            ' R advanced once per salesman, so this test is false when the Salesman table was
            ' empty. The sheet then keeps only its titles and header, with no total row or note.
            If R > xStart Then
                C = 0
                ' Data block styling: column A centred, B and C middle-aligned, and every product
                ' and total column right-aligned.
                worksheet1.Cells.GetSubrangeAbsolute(xStart, C, R - 1, C).Style = mainAlignCenterStyle
                worksheet1.Cells.GetSubrangeAbsolute(xStart, C + 1, R - 1, C + 1).Style = mainAlignMiddleStyle
                worksheet1.Cells.GetSubrangeAbsolute(xStart, C + 2, R - 1, C + 2).Style = mainAlignMiddleStyle
                C = C + 3
                For Each dr As DataRow In ds_All.Tables("Products").Rows
                    worksheet1.Cells.GetSubrangeAbsolute(xStart, C, R - 1, C).Style = mainAlignRightStyle
                    worksheet1.Cells.GetSubrangeAbsolute(xStart, C + 1, R - 1, C + 1).Style = mainAlignRightStyle
                    C = C + 2
                    Application.DoEvents()
                Next
                worksheet1.Cells.GetSubrangeAbsolute(xStart, C, R - 1, C).Style = mainAlignRightStyle
                worksheet1.Cells.GetSubrangeAbsolute(xStart, C + 1, R - 1, C + 1).Style = mainAlignRightStyle

                C = 0
                ' The total row sits directly after the last salesman row, and its label spans
                ' A:C.
                worksheet1.Cells(R, C).Value = "รวมทั้งสิ้น"
                worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C + 2).Merged = True
                C = 3
                For Each dr As DataRow In ds_All.Tables("Products").Rows

                    ' Column totals use contiguous ranges. With salesmen in Excel rows 8 and 9,
                    ' the D cell of row 10 sums D8 through D9.
                    worksheet1.Cells(R, C).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(xStart, C, R - 1, C).ToString & ")"
                    worksheet1.Cells(R, C + 1).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(xStart, C + 1, R - 1, C + 1).ToString & ")"
                    C = C + 2
                    Application.DoEvents()
                Next
                worksheet1.Cells(R, C).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(xStart, C, R - 1, C).ToString & ")"
                worksheet1.Cells(R, C + 1).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(xStart, C + 1, R - 1, C + 1).ToString & ")"

                C = 0
                ' Only the label cell A is given the title style; the product and total cells of
                ' this row get the bold total style.
                worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C).Style = headTitleStyle
                C = C + 3
                For Each dr As DataRow In ds_All.Tables("Products").Rows
                    worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C).Style = calculateTotalStyle
                    worksheet1.Cells.GetSubrangeAbsolute(R, C + 1, R, C + 1).Style = calculateTotalStyle
                    C = C + 2
                    Application.DoEvents()
                Next
                worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C).Style = calculateTotalStyle
                worksheet1.Cells.GetSubrangeAbsolute(R, C + 1, R, C + 1).Style = calculateTotalStyle

                ' The note is written under the total row, in red left-aligned text.
                worksheet1.Cells(R + 1, 0).Value = "** หมายเหตุ : คิดเฉพาะบิลขายที่ออก Invoice แล้ว, เป็นยอดขายสุทธิ (ขาย-รับคืน) และแสดงเฉพาะ Salesman ที่ Active เท่านั้น "
                worksheet1.Cells(R + 1, 0).Style = alignLeftStyle

                Dim x As Integer
                ' Applies number formats to every data row and to the total row, since x runs from
                ' xStart to R inclusive. Quantities get whole numbers with thousands separators;
                ' amounts get two decimals.
                For x = xStart To R Step 1
                    C = 3
                    For Each dr As DataRow In ds_All.Tables("Products").Rows
                        worksheet1.Cells(x, C).Style.NumberFormat = "#,##0"
                        worksheet1.Cells(x, C + 1).Style.NumberFormat = "#,##0.00"
                        C = C + 2
                        Application.DoEvents()
                    Next
                    worksheet1.Cells(x, C).Style.NumberFormat = "#,##0"
                    worksheet1.Cells(x, C + 1).Style.NumberFormat = "#,##0.00"
                    Application.DoEvents()
                Next
            End If

            ' Defines the col width.
            C = 0
            ' GemBox column width is in 1/256 of a character. So 1280 is 5 characters, 2560 is 10,
            ' 1280*6 is 30, and 3840 below is 15.
            worksheet1.Columns(C).Width = 1280
            worksheet1.Columns(C + 1).Width = 2560
            worksheet1.Columns(C + 2).Width = 1280 * 6
            C = C + 3
            ' Widths run over the same column pairs as the header, plus the total pair after the
            ' loop.
            For Each dr As DataRow In ds_All.Tables("Products").Rows
                worksheet1.Columns(C).Width = 3840
                worksheet1.Columns(C + 1).Width = 3840
                C = C + 2

                Application.DoEvents()
            Next
            worksheet1.Columns(C).Width = 3840
            worksheet1.Columns(C + 1).Width = 3840

            '-----------------------------------------------------------------------------------------------------------------------

            If Not (System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            Try
                ' The output name is fixed. If a copy of 72O.xlsx is open in Excel, SaveXlsx
                ' throws; the error is shown below and the flag stays False.
                excelFile.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\72O.xlsx")
                MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The flag is set only after both the save and the success message returned.
                result = True
            Catch ex As Exception
                result = False
                MessageBox.Show(ex.Message, "excelFile.SaveXlsx", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If result = True Then
                    System.Diagnostics.Process.Start(Application.StartupPath & "\REPORT_EXCEL\72O.xlsx")
                End If
            End Try
            '-----------------------------------------------------------------------------------------------------------------------
        Catch ex As Exception
            ' Errors outside the save end here with the flag still False. These include query
            ' failures or a table name missing from a DataSet.
            MessageBox.Show(ex.Message, "generate_Excel_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Builds the outstanding-invoice sheet for one branch and saves it as 72P.xlsx, returning the
    ''' shared flag. Rows of the Outstanding table are grouped by CustNo. Each group is headed by
    ''' the customer's code, name and address, and closed by a count label and SUM formulas.
    ''' Grouping follows row order, so rows of one customer must arrive together for that customer
    ''' to appear once.
    ''' </summary>
    Friend Shared Function generate_10_excel(ByRef progress As System.Windows.Forms.ProgressBar, ByRef work As System.Windows.Forms.Label _
                                           , ByVal xCompanyName As String, ByVal xBranchCode As String, ByVal xBranchName As String _
                                           , ByVal xFromDate As String, ByVal xToDate As String, ByVal xDueDate As String) As Boolean
        result = False


        Dim InvReport As New Report

        Try
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

            Dim excelFile As ExcelFile = New ExcelFile()
            ' Path limit for ismaxRow is 315, but not limit for GemBox.Spreadsheet...
            ' Path limit for ismaxColumn is 15, but not limit for GemBox.Spreadsheet...
            excelFile.GroupMethodsAffectedCellsLimit = 200000
            excelFile.DefaultFontName = "Tahoma"
            excelFile.DefaultFontSize = 280

            ' create style

            Dim letterHeadTitleStyle As CellStyle = New CellStyle
            letterHeadTitleStyle.Font.Weight = 700
            letterHeadTitleStyle.Font.Size = 280
            Dim titleStyle As CellStyle = New CellStyle
            titleStyle.Font.Weight = 700
            titleStyle.Font.Size = 240
            Dim subTitleStyle As CellStyle = New CellStyle
            subTitleStyle.Font.Weight = 700
            Dim headTitleStyle As CellStyle = New CellStyle
            headTitleStyle.Font.Weight = 700
            headTitleStyle.Font.Size = 240
            headTitleStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            headTitleStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            headTitleStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim headTextStyle As CellStyle = New CellStyle

            headTextStyle.Font.Weight = 700
            headTextStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left
            headTextStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            headTextStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim mainAlignMiddleStyle As CellStyle = New CellStyle
            mainAlignMiddleStyle.Font.Weight = 400
            mainAlignMiddleStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            mainAlignMiddleStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim mainAlignCenterStyle As CellStyle = New CellStyle
            mainAlignCenterStyle.Font.Weight = 400
            mainAlignCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            mainAlignCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            mainAlignCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim mainAlignRightStyle As CellStyle = New CellStyle
            mainAlignRightStyle.Font.Weight = 400
            mainAlignRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            mainAlignRightStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            mainAlignRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorBlueCenterStyle As CellStyle = New CellStyle
            subTitleBackColorBlueCenterStyle.Font.Weight = 700
            subTitleBackColorBlueCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            ' This style keeps its name but aligns left; it serves the customer code and name
            ' captions. The _D variant below is the centred one for the invoice captions.
            subTitleBackColorBlueCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left
            subTitleBackColorBlueCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorBlueCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorBlueCenterStyle_D As CellStyle = New CellStyle
            subTitleBackColorBlueCenterStyle_D.Font.Weight = 700
            subTitleBackColorBlueCenterStyle_D.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            subTitleBackColorBlueCenterStyle_D.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorBlueCenterStyle_D.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorBlueCenterStyle_D.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorYellowCenterStyle As CellStyle = New CellStyle

            subTitleBackColorYellowCenterStyle.Font.Weight = 700
            subTitleBackColorYellowCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            subTitleBackColorYellowCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorYellowCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorYellowCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorSalmonCenterStyle As CellStyle = New CellStyle

            subTitleBackColorSalmonCenterStyle.Font.Weight = 700
            subTitleBackColorSalmonCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            subTitleBackColorSalmonCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorSalmonCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorSalmonCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorGreenCenterStyle As CellStyle = New CellStyle

            subTitleBackColorGreenCenterStyle.Font.Weight = 700
            subTitleBackColorGreenCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            subTitleBackColorGreenCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorGreenCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorGreenCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleWrapBackColorBlueCenterStyle As CellStyle = New CellStyle

            subTitleWrapBackColorBlueCenterStyle.WrapText = True
            subTitleWrapBackColorBlueCenterStyle.Font.Weight = 700
            subTitleWrapBackColorBlueCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            subTitleWrapBackColorBlueCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleWrapBackColorBlueCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleWrapBackColorBlueCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleWrapBackColorSalmonCenterStyle As CellStyle = New CellStyle

            subTitleWrapBackColorSalmonCenterStyle.WrapText = True
            subTitleWrapBackColorSalmonCenterStyle.Font.Weight = 700
            subTitleWrapBackColorSalmonCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            subTitleWrapBackColorSalmonCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleWrapBackColorSalmonCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleWrapBackColorSalmonCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleWrapBackColorGreenCenterStyle As CellStyle = New CellStyle

            subTitleWrapBackColorGreenCenterStyle.WrapText = True
            subTitleWrapBackColorGreenCenterStyle.Font.Weight = 700
            subTitleWrapBackColorGreenCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            subTitleWrapBackColorGreenCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleWrapBackColorGreenCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleWrapBackColorGreenCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorBlueRightStyle As CellStyle = New CellStyle

            subTitleBackColorBlueRightStyle.Font.Weight = 700
            subTitleBackColorBlueRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            subTitleBackColorBlueRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorBlueRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorYellowRightStyle As CellStyle = New CellStyle

            subTitleBackColorYellowRightStyle.Font.Weight = 700
            subTitleBackColorYellowRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            subTitleBackColorYellowRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorYellowRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorSalmonRightStyle As CellStyle = New CellStyle

            subTitleBackColorSalmonRightStyle.Font.Weight = 700
            subTitleBackColorSalmonRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            subTitleBackColorSalmonRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorSalmonRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorGreenRightStyle As CellStyle = New CellStyle

            subTitleBackColorGreenRightStyle.Font.Weight = 700
            subTitleBackColorGreenRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            subTitleBackColorGreenRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorGreenRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorBlueStyle As CellStyle = New CellStyle

            calculateBackColorBlueStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            calculateBackColorBlueStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorBlueStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorYellowStyle As CellStyle = New CellStyle

            calculateBackColorYellowStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            calculateBackColorYellowStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorYellowStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorSalmonStyle As CellStyle = New CellStyle

            calculateBackColorSalmonStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            calculateBackColorSalmonStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorSalmonStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorGreenStyle As CellStyle = New CellStyle

            calculateBackColorGreenStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            calculateBackColorGreenStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorGreenStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateTotalStyle As CellStyle = New CellStyle

            calculateTotalStyle.Font.Weight = 700
            calculateTotalStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateTotalStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim headTotalStyle As CellStyle = New CellStyle

            headTotalStyle.Font.Weight = 700
            headTotalStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            headTotalStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            headTotalStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim alignCenterStyle As CellStyle = New CellStyle

            alignCenterStyle.Font.Weight = 400
            alignCenterStyle.Font.Color = Color.Salmon
            alignCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left
            Dim alignLeftStyle As CellStyle = New CellStyle

            alignLeftStyle.Font.Weight = 400
            alignLeftStyle.Font.Color = Color.Green
            alignLeftStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left

            '-----------------------------------------------------------------------------------------------------------------------
            Dim ds As DataSet = New DataSet
            ' Fills a table named Outstanding. The loop reads CustNo, CustName, TransacType,
            ' IsTemporary, InvDate, InvNumber, DueDate, Balance and PayTotal from it.
            InvReport.Select_Outstanding(ds, xBranchCode, xFromDate, xToDate, xDueDate)
            '-----------------------------------------------------------------------------------------------------------------------
            progress.Maximum = ds.Tables("Outstanding").Rows.Count
            progress.Value = 0

            ' Start Worksheet
            ' Report Summary Data.
            Dim worksheet1 As ExcelWorksheet = excelFile.Worksheets.Add("Total")
            Dim R As Int16 = 0
            Dim C As Int16 = 0
            worksheet1.PrintOptions.Portrait = False

            worksheet1.Cells(0, 0).Value = xCompanyName
            worksheet1.Cells(1, 0).Value = "รายงานใบส่งของค้างชำระ (" & CV.StringDDMMMYYYY(xDueDate, " ") & ") "
            worksheet1.Cells(2, 0).Value = xBranchCode & "  " & xBranchName
            worksheet1.Cells(3, 0).Value = "ณ วันที่ : " & CV.StringDDMMMYYYY(xFromDate, " ") & " ถึง " & CV.StringDDMMMYYYY(xToDate, " ")

            ' Rows 0 to 2 span A:E. Row 3, with the period range, is left unmerged.
            worksheet1.Cells.GetSubrangeAbsolute(0, 0, 0, 4).Merged = True
            worksheet1.Cells.GetSubrangeAbsolute(1, 0, 1, 4).Merged = True
            worksheet1.Cells.GetSubrangeAbsolute(2, 0, 2, 4).Merged = True

            worksheet1.Cells(0, 0).Style = letterHeadTitleStyle
            worksheet1.Cells(1, 0).Style = titleStyle
            worksheet1.Cells(2, 0).Style = titleStyle
            worksheet1.Cells(3, 0).Style = titleStyle

            R = 5
            C = 0
            Dim xRowIndex As Integer = R
            ' Two-row header. Row index 5 names the customer-level columns, code and name. Row
            ' index 6 names the invoice-level columns A to H that the detail rows fill.
            worksheet1.Cells(R, C).Value = "รหัสลูกหนี้"
            worksheet1.Cells(R, C + 1).Value = "ชื่อลูกหนี้"
            worksheet1.Cells(R + 1, C).Value = "วันที่ใบส่งของ"
            worksheet1.Cells(R + 1, C + 1).Value = "เลขที่ใบส่งของ"
            worksheet1.Cells(R + 1, C + 2).Value = "เลขที่ใบกำบกับภาษี"
            worksheet1.Cells(R + 1, C + 3).Value = "วันที่ครบกำหนด"
            worksheet1.Cells(R + 1, C + 4).Value = "ประเภทเอกสาร"
            worksheet1.Cells(R + 1, C + 5).Value = "จำนวนเงิน"
            worksheet1.Cells(R + 1, C + 6).Value = "รับชำระ"
            worksheet1.Cells(R + 1, C + 7).Value = "ยอดคงค้าง"

            C = 0
            worksheet1.Cells(xRowIndex, C).Style = subTitleBackColorBlueCenterStyle
            worksheet1.Cells(xRowIndex, C + 1).Style = subTitleBackColorBlueCenterStyle

            worksheet1.Cells(xRowIndex + 1, C).Style = subTitleBackColorBlueCenterStyle_D
            worksheet1.Cells(xRowIndex + 1, C + 1).Style = subTitleBackColorBlueCenterStyle_D
            worksheet1.Cells(xRowIndex + 1, C + 2).Style = subTitleBackColorBlueCenterStyle_D
            worksheet1.Cells(xRowIndex + 1, C + 3).Style = subTitleBackColorBlueCenterStyle_D
            worksheet1.Cells(xRowIndex + 1, C + 4).Style = subTitleBackColorBlueCenterStyle_D
            worksheet1.Cells(xRowIndex + 1, C + 5).Style = subTitleBackColorBlueCenterStyle_D
            worksheet1.Cells(xRowIndex + 1, C + 6).Style = subTitleBackColorBlueCenterStyle_D
            worksheet1.Cells(xRowIndex + 1, C + 7).Style = subTitleBackColorBlueCenterStyle_D

            ' Detail starts at row index 7. From here on, customer header rows and group totals
            ' are interleaved with invoice rows.
            R = 7
            C = 0
            ' xRunNo holds the CustNo of the group being written; empty means no group has started
            ' yet.
            Dim xRunNo As String = ""
            Dim xCustNo As String = ""
            Dim xIsTemporary As String = ""
            Dim xPayType As String = ""
            Dim xNO As Integer = 0
            Dim xSumAmount As String = ""
            Dim xSumPayTotal As String = ""
            Dim xSumBalance As String = ""

            ' Start Outstanding Detail

            For Each dr As DataRow In ds.Tables("Outstanding").Rows
                xCustNo = CV.String(dr("CustNo"))
                Dim xShopType As String = CV.String(dr("TransacType"))
                xIsTemporary = CV.String(dr("IsTemporary"))

                ' TransacType 4 gets its own label whatever IsTemporary says. Other types get the
                ' default label, replaced by a third label when IsTemporary is 1.
                If xShopType.Equals("4") Then
                    xPayType = "ลดหนี้ลูกหนี้"
                Else
                    xPayType = "ขายเชื่อ"
                    If xIsTemporary.Equals("1") Then
                        xPayType = "ลูกหนี้อื่นๆ"
                    End If
                End If

                ' The first row, or a change of CustNo, closes the running group if one exists and
                ' opens a new one.
                If xRunNo.Equals("") OrElse Not xRunNo.Equals(xCustNo) Then
                    C = 0

                    If Not xRunNo.Equals("") Then
                        ' Group total row: a label with the invoice count set between tabs, merged
                        ' across A:E.
                        worksheet1.Cells(R, C).Value = "รวม " & vbTab & xNO & vbTab & " รายการ"
                        worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C + 4).Merged = True
                        worksheet1.Cells(R, C).Style = headTotalStyle

                        ' xNO is the group's invoice count, so the range covers exactly the rows
                        ' just written. Three invoices at row indices 8 to 10 give a total at
                        ' index 11 that sums F9:F11.
                        worksheet1.Cells(R, C + 5).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(R - xNO, C + 5, R - 1, C + 5).ToString & ")"
                        worksheet1.Cells(R, C + 6).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(R - xNO, C + 6, R - 1, C + 6).ToString & ")"
                        worksheet1.Cells(R, C + 7).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(R - xNO, C + 7, R - 1, C + 7).ToString & ")"

                        worksheet1.Cells(R, C + 5).Style = calculateTotalStyle
                        worksheet1.Cells(R, C + 6).Style = calculateTotalStyle
                        worksheet1.Cells(R, C + 7).Style = calculateTotalStyle

                        worksheet1.Cells(R, C + 5).Style.NumberFormat = "#,##0.00"
                        worksheet1.Cells(R, C + 6).Style.NumberFormat = "#,##0.00"
                        worksheet1.Cells(R, C + 7).Style.NumberFormat = "#,##0.00"

                        ' GemBox row height is in twips, so 400 is 20 pt here and 600 on customer
                        ' headers is 30 pt.
                        worksheet1.Rows(R).Height = 400
                        ' Calculate for summary row.
                        If xSumAmount.Length > 0 Then
                            xSumAmount = xSumAmount & ","
                        End If
                        xSumAmount = xSumAmount & worksheet1.Cells.GetSubrangeAbsolute(R, C + 5, R, C + 5).ToString
                        If xSumPayTotal.Length > 0 Then
                            xSumPayTotal = xSumPayTotal & ","
                        End If
                        xSumPayTotal = xSumPayTotal & worksheet1.Cells.GetSubrangeAbsolute(R, C + 6, R, C + 6).ToString
                        If xSumBalance.Length > 0 Then
                            xSumBalance = xSumBalance & ","
                        End If
                        xSumBalance = xSumBalance & worksheet1.Cells.GetSubrangeAbsolute(R, C + 7, R, C + 7).ToString

                        ' Moves past the total row so the next customer's header follows directly
                        ' below it.
                        R = R + 1
                    End If

                    ' Customer header: code in A, and in B the name, a line break and the address
                    ' from Get_Customer_Address, merged across B:H.
                    worksheet1.Cells(R, C).Value = xCustNo
                    worksheet1.Cells(R, C + 1).Value = CV.String(dr("CustName")) & vbCrLf & InvReport.Get_Customer_Address(xCustNo)
                    worksheet1.Cells.GetSubrangeAbsolute(R, C + 1, R, C + 7).Merged = True
                    worksheet1.Cells(R, C).Style = headTextStyle
                    worksheet1.Cells(R, C + 1).Style = headTextStyle
                    worksheet1.Rows(R).Height = 600
                    ' Remembers the customer and resets the count. The header row is not counted,
                    ' so the total range starts right below it.
                    xRunNo = xCustNo
                    R = R + 1
                    xNO = 0
                End If

                ' Counts this invoice within the current group; the count feeds the total label
                ' and the SUM range.
                xNO = xNO + 1

                ' Invoice row, columns A to E: invoice date, the invoice number in both B and C,
                ' due date, and the document type label.
                worksheet1.Cells(R, C).Value = CV.String(dr("InvDate"))
                worksheet1.Cells(R, C + 1).Value = CV.String(dr("InvNumber"))
                worksheet1.Cells(R, C + 2).Value = CV.String(dr("InvNumber"))
                worksheet1.Cells(R, C + 3).Value = CV.String(dr("DueDate"))
                worksheet1.Cells(R, C + 4).Value = xPayType

                ' F holds Balance, G holds PayTotal, and H the difference. With Balance 1,000 and
                ' PayTotal 400, H shows 600.
                worksheet1.Cells(R, C + 5).Value = CV.Double(dr("Balance"))
                worksheet1.Cells(R, C + 6).Value = CV.Double(dr("PayTotal"))
                worksheet1.Cells(R, C + 7).Value = CV.Double(dr("Balance")) - CV.Double(dr("PayTotal"))

                ' A to E are centred and F to H right-aligned, and the amounts get two decimals
                ' with thousands separators.
                worksheet1.Cells(R, C).Style = mainAlignCenterStyle
                worksheet1.Cells(R, C + 1).Style = mainAlignCenterStyle
                worksheet1.Cells(R, C + 2).Style = mainAlignCenterStyle
                worksheet1.Cells(R, C + 3).Style = mainAlignCenterStyle
                worksheet1.Cells(R, C + 4).Style = mainAlignCenterStyle

                worksheet1.Cells(R, C + 5).Style = mainAlignRightStyle
                worksheet1.Cells(R, C + 6).Style = mainAlignRightStyle
                worksheet1.Cells(R, C + 7).Style = mainAlignRightStyle

                worksheet1.Cells(R, C + 5).Style.NumberFormat = "#,##0.00"
                worksheet1.Cells(R, C + 6).Style.NumberFormat = "#,##0.00"
                worksheet1.Cells(R, C + 7).Style.NumberFormat = "#,##0.00"

                R = R + 1
                progress.Value += 1
                Application.DoEvents()
            Next

            ' The last group is closed after the loop, because the break test only fires when a
            ' following row has another CustNo. With no rows at all, xRunNo is still empty and
            ' nothing is added.
            If Not xRunNo.Equals("") Then
                worksheet1.Cells(R, C).Value = "รวม " & vbTab & xNO & vbTab & " รายการ"
                worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C + 4).Merged = True
                worksheet1.Cells(R, C).Style = headTotalStyle

                worksheet1.Cells(R, C + 5).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(R - xNO, C + 5, R - 1, C + 5).ToString & ")"
                worksheet1.Cells(R, C + 6).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(R - xNO, C + 6, R - 1, C + 6).ToString & ")"
                worksheet1.Cells(R, C + 7).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(R - xNO, C + 7, R - 1, C + 7).ToString & ")"

                worksheet1.Cells(R, C + 5).Style = calculateTotalStyle
                worksheet1.Cells(R, C + 6).Style = calculateTotalStyle
                worksheet1.Cells(R, C + 7).Style = calculateTotalStyle

                worksheet1.Cells(R, C + 5).Style.NumberFormat = "#,##0.00"
                worksheet1.Cells(R, C + 6).Style.NumberFormat = "#,##0.00"
                worksheet1.Cells(R, C + 7).Style.NumberFormat = "#,##0.00"

                worksheet1.Rows(R).Height = 400
                ' Calculate for summary row.
                If xSumAmount.Length > 0 Then
                    xSumAmount = xSumAmount & ","
                End If
                xSumAmount = xSumAmount & worksheet1.Cells.GetSubrangeAbsolute(R, C + 5, R, C + 5).ToString
                If xSumPayTotal.Length > 0 Then
                    xSumPayTotal = xSumPayTotal & ","
                End If
                xSumPayTotal = xSumPayTotal & worksheet1.Cells.GetSubrangeAbsolute(R, C + 6, R, C + 6).ToString
                If xSumBalance.Length > 0 Then
                    xSumBalance = xSumBalance & ","
                End If
                xSumBalance = xSumBalance & worksheet1.Cells.GetSubrangeAbsolute(R, C + 7, R, C + 7).ToString

                R = R + 1
            End If

            ' Defines the col width
            C = 0
            ' All eight columns are 20 characters wide, at 256 units per character.
            worksheet1.Columns(C).Width = 256 * 20
            worksheet1.Columns(C + 1).Width = 256 * 20
            worksheet1.Columns(C + 2).Width = 256 * 20
            worksheet1.Columns(C + 3).Width = 256 * 20
            worksheet1.Columns(C + 4).Width = 256 * 20
            worksheet1.Columns(C + 5).Width = 256 * 20
            worksheet1.Columns(C + 6).Width = 256 * 20
            worksheet1.Columns(C + 7).Width = 256 * 20

            '-----------------------------------------------------------------------------------------------------------------------

            If Not (System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            Try
                ' The output name is fixed. An open copy of 72P.xlsx makes the save fail, leaving
                ' the flag False and the file unopened.
                excelFile.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\72P.xlsx")
                MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                result = True
            Catch ex As Exception
                result = False
                MessageBox.Show(ex.Message, "excelFile.SaveXlsx", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If result = True Then
                    System.Diagnostics.Process.Start(Application.StartupPath & "\REPORT_EXCEL\72P.xlsx")
                End If
            End Try

            '-----------------------------------------------------------------------------------------------------------------------
        Catch ex As Exception
            MessageBox.Show(ex.Message, "generate_Excel_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Builds the overdue sheet for one branch at a given due date, saves it as 72Q.xlsx and
    ''' returns the shared flag. Rows of the Outstanding table are grouped by SalesNo. Each group
    ''' gets a salesman heading, its own caption row, numbered customer rows and a SUM of the amount
    ''' still owed. As in generate_10_excel, grouping follows row order.
    ''' </summary>
    Friend Shared Function generate_11_excel(ByRef progress As System.Windows.Forms.ProgressBar, ByRef work As System.Windows.Forms.Label _
                                           , ByVal xCompanyName As String, ByVal xBranchCode As String, ByVal xBranchName As String _
                                           , ByVal xDueDate As String) As Boolean
        result = False


        Dim InvReport As New Report

        Try
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

            Dim excelFile As ExcelFile = New ExcelFile()
            ' Path limit for ismaxRow is 315, but not limit for GemBox.Spreadsheet...
            ' Path limit for ismaxColumn is 15, but not limit for GemBox.Spreadsheet...
            excelFile.GroupMethodsAffectedCellsLimit = 200000
            excelFile.DefaultFontName = "Tahoma"
            excelFile.DefaultFontSize = 280

            ' create style
            Dim letterHeadTitleStyle As CellStyle = New CellStyle
            letterHeadTitleStyle.Font.Weight = 700
            letterHeadTitleStyle.Font.Size = 280
            Dim titleStyle As CellStyle = New CellStyle
            titleStyle.Font.Weight = 700
            titleStyle.Font.Size = 240
            Dim subTitleStyle As CellStyle = New CellStyle
            subTitleStyle.Font.Weight = 700
            Dim headTitleStyle As CellStyle = New CellStyle
            headTitleStyle.Font.Weight = 700
            headTitleStyle.Font.Size = 240
            ' Left-aligned here, because this style carries the salesman heading rows.
            headTitleStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left
            headTitleStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            headTitleStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim headTextStyle As CellStyle = New CellStyle
            headTextStyle.Font.Weight = 700
            headTextStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left
            headTextStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            headTextStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim mainAlignMiddleStyle As CellStyle = New CellStyle
            mainAlignMiddleStyle.Font.Weight = 400
            mainAlignMiddleStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            mainAlignMiddleStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim mainAlignCenterStyle As CellStyle = New CellStyle
            mainAlignCenterStyle.Font.Weight = 400
            mainAlignCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            mainAlignCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            mainAlignCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim mainAlignRightStyle As CellStyle = New CellStyle
            mainAlignRightStyle.Font.Weight = 400
            mainAlignRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            mainAlignRightStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            mainAlignRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorBlueCenterStyle As CellStyle = New CellStyle
            subTitleBackColorBlueCenterStyle.Font.Weight = 700
            subTitleBackColorBlueCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            subTitleBackColorBlueCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorBlueCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorBlueCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorYellowCenterStyle As CellStyle = New CellStyle
            subTitleBackColorYellowCenterStyle.Font.Weight = 700
            subTitleBackColorYellowCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            subTitleBackColorYellowCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorYellowCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorYellowCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorSalmonCenterStyle As CellStyle = New CellStyle
            subTitleBackColorSalmonCenterStyle.Font.Weight = 700
            subTitleBackColorSalmonCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            subTitleBackColorSalmonCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorSalmonCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorSalmonCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorGreenCenterStyle As CellStyle = New CellStyle
            subTitleBackColorGreenCenterStyle.Font.Weight = 700
            subTitleBackColorGreenCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            subTitleBackColorGreenCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleBackColorGreenCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleBackColorGreenCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleWrapBackColorBlueCenterStyle As CellStyle = New CellStyle
            subTitleWrapBackColorBlueCenterStyle.WrapText = True
            subTitleWrapBackColorBlueCenterStyle.Font.Weight = 700
            subTitleWrapBackColorBlueCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            subTitleWrapBackColorBlueCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleWrapBackColorBlueCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleWrapBackColorBlueCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleWrapBackColorSalmonCenterStyle As CellStyle = New CellStyle
            subTitleWrapBackColorSalmonCenterStyle.WrapText = True
            subTitleWrapBackColorSalmonCenterStyle.Font.Weight = 700
            subTitleWrapBackColorSalmonCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            subTitleWrapBackColorSalmonCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleWrapBackColorSalmonCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleWrapBackColorSalmonCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleWrapBackColorGreenCenterStyle As CellStyle = New CellStyle
            subTitleWrapBackColorGreenCenterStyle.WrapText = True
            subTitleWrapBackColorGreenCenterStyle.Font.Weight = 700
            subTitleWrapBackColorGreenCenterStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            subTitleWrapBackColorGreenCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            subTitleWrapBackColorGreenCenterStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            subTitleWrapBackColorGreenCenterStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorBlueRightStyle As CellStyle = New CellStyle

            subTitleBackColorBlueRightStyle.Font.Weight = 700
            subTitleBackColorBlueRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            subTitleBackColorBlueRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorBlueRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorYellowRightStyle As CellStyle = New CellStyle

            subTitleBackColorYellowRightStyle.Font.Weight = 700
            subTitleBackColorYellowRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            subTitleBackColorYellowRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorYellowRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorSalmonRightStyle As CellStyle = New CellStyle
            subTitleBackColorSalmonRightStyle.Font.Weight = 700
            subTitleBackColorSalmonRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            subTitleBackColorSalmonRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorSalmonRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim subTitleBackColorGreenRightStyle As CellStyle = New CellStyle
            subTitleBackColorGreenRightStyle.Font.Weight = 700
            subTitleBackColorGreenRightStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            subTitleBackColorGreenRightStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            subTitleBackColorGreenRightStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorBlueStyle As CellStyle = New CellStyle
            calculateBackColorBlueStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightBlue, Color.LightBlue)
            calculateBackColorBlueStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorBlueStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorYellowStyle As CellStyle = New CellStyle
            calculateBackColorYellowStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightYellow, Color.LightYellow)
            calculateBackColorYellowStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorYellowStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorSalmonStyle As CellStyle = New CellStyle
            calculateBackColorSalmonStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightSalmon, Color.LightSalmon)
            calculateBackColorSalmonStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorSalmonStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateBackColorGreenStyle As CellStyle = New CellStyle
            calculateBackColorGreenStyle.FillPattern.SetPattern(FillPatternStyle.Solid, Color.LightGreen, Color.LightGreen)
            calculateBackColorGreenStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateBackColorGreenStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim calculateTotalStyle As CellStyle = New CellStyle
            calculateTotalStyle.Font.Weight = 700
            calculateTotalStyle.HorizontalAlignment = HorizontalAlignmentStyle.Right
            calculateTotalStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim headTotalStyle As CellStyle = New CellStyle
            headTotalStyle.Font.Weight = 700
            headTotalStyle.HorizontalAlignment = HorizontalAlignmentStyle.Center
            headTotalStyle.VerticalAlignment = VerticalAlignmentStyle.Center
            ' Set all to go black
            headTotalStyle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            Dim alignCenterStyle As CellStyle = New CellStyle
            alignCenterStyle.Font.Weight = 400
            alignCenterStyle.Font.Color = Color.Salmon
            alignCenterStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left

            Dim alignLeftStyle As CellStyle = New CellStyle
            alignLeftStyle.Font.Weight = 400
            alignLeftStyle.Font.Color = Color.Green
            alignLeftStyle.HorizontalAlignment = HorizontalAlignmentStyle.Left

            '-----------------------------------------------------------------------------------------------------------------------
            Dim ds As DataSet = New DataSet
            ' Fills Outstanding. The columns read below are SalesNo, SalesName, PayType, Term,
            ' ShopTypeName, CustNo, CustName, Phone, InvDate, DueDate, Balance and PayTotal.
            InvReport.Select_Outstanding_by_DueDate(ds, xBranchCode, xDueDate)

            '-----------------------------------------------------------------------------------------------------------------------

            progress.Maximum = ds.Tables("Outstanding").Rows.Count
            progress.Value = 0

            ' Start Worksheet
            ' Report Summary Data.
            Dim worksheet1 As ExcelWorksheet = excelFile.Worksheets.Add("Total")
            Dim R As Int16 = 0
            Dim C As Int16 = 0
            worksheet1.PrintOptions.Portrait = False
            worksheet1.Cells(0, 0).Value = xCompanyName
            worksheet1.Cells(1, 0).Value = "รายงานยอดค้างชำระ (เกินกำหนด)"
            worksheet1.Cells(2, 0).Value = xBranchCode & "  " & xBranchName
            ' Only the due date appears in the period row; there is no from/to range in this
            ' report.
            worksheet1.Cells(3, 0).Value = "ณ วันที่ : " & CV.StringDDMMMYYYY(xDueDate, " ")

            worksheet1.Cells.GetSubrangeAbsolute(0, 0, 0, 4).Merged = True
            worksheet1.Cells.GetSubrangeAbsolute(1, 0, 1, 4).Merged = True
            worksheet1.Cells.GetSubrangeAbsolute(2, 0, 2, 4).Merged = True
            worksheet1.Cells(0, 0).Style = letterHeadTitleStyle
            worksheet1.Cells(1, 0).Style = titleStyle
            worksheet1.Cells(2, 0).Style = titleStyle
            worksheet1.Cells(3, 0).Style = titleStyle

            ' There is no fixed header. The first salesman group starts at row index 5 and brings
            ' its own caption row.
            R = 5
            C = 0

            ' xCustNo holds the SalesNo of the group being written and is empty before the first
            ' group. xRunNo takes each row's SalesNo.
            Dim xCustNo As String = ""
            Dim xRunNo As String = ""
            Dim xPayType As String = ""
            Dim xNO As Integer = 0

            ' Start Outstanding Detail

            For Each dr As DataRow In ds.Tables("Outstanding").Rows
                xRunNo = CV.String(dr("SalesNo"))
                xPayType = CV.String(dr("PayType"))
                ' PayType CR is shown as Credit; other codes are shown as they come.
                If xPayType.Equals("CR") Then
                    xPayType = "Credit"
                End If

                ' The first row, or a new SalesNo, closes the previous group and opens a new one.
                If xCustNo.Equals("") OrElse Not xCustNo.Equals(xRunNo) Then
                    C = 0

                    If Not xCustNo.Equals("") Then
                        ' Group total: the label is merged across A:H, and the amount SUM goes in
                        ' I.
                        worksheet1.Cells(R, C).Value = "รวม"
                        worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C + 7).Merged = True
                        worksheet1.Cells(R, C).Style = headTotalStyle

                        ' Two customer rows at indices 7 and 8 give xNO 2 and a total at index 9
                        ' that sums I8:I9.
                        worksheet1.Cells(R, C + 8).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(R - xNO, C + 8, R - 1, C + 8).ToString & ")"
                        worksheet1.Cells(R, C + 8).Style = calculateTotalStyle

                        worksheet1.Cells(R, C + 8).Style.NumberFormat = "#,##0.00"

                        worksheet1.Rows(R).Height = 400
                        R = R + 1
                    End If

                    worksheet1.Cells(R, C).Value = "พนักงานขาย " & xRunNo & " : " & CV.String(dr("SalesName"))
                    worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C + 8).Merged = True
                    worksheet1.Cells(R, C).Style = headTitleStyle
                    worksheet1.Rows(R).Height = 600
                    xCustNo = xRunNo
                    R = R + 1
                    ' The caption row is repeated for each group and styled blue as one range.
                    worksheet1.Cells(R, C).Value = "ลำดับ"
                    worksheet1.Cells(R, C + 1).Value = "ประเภทร้านค้า"
                    worksheet1.Cells(R, C + 2).Value = "รหัสร้านค้า"
                    worksheet1.Cells(R, C + 3).Value = "ชื่อร้านค้า"
                    worksheet1.Cells(R, C + 4).Value = "เบอร์โทร"
                    worksheet1.Cells(R, C + 5).Value = "ประเภทชำระเงิน"
                    worksheet1.Cells(R, C + 6).Value = "วันที่ส่ง Order"
                    worksheet1.Cells(R, C + 7).Value = "วันที่ครบกำหนด"
                    worksheet1.Cells(R, C + 8).Value = "ยอดเงิน"
                    worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C + 8).Style = subTitleBackColorBlueCenterStyle
                    R = R + 1
                    ' The count restarts per group and doubles as the sequence number shown in
                    ' column A.
                    xNO = 0
                End If

                xNO = xNO + 1

                worksheet1.Cells(R, C).Value = xNO
                worksheet1.Cells(R, C + 1).Value = CV.String(dr("ShopTypeName"))
                worksheet1.Cells(R, C + 2).Value = CV.String(dr("CustNo"))
                worksheet1.Cells(R, C + 3).Value = CV.String(dr("CustName"))
                worksheet1.Cells(R, C + 4).Value = CV.String(dr("Phone"))
                ' The payment column joins the pay type, the Term value and a fixed Thai suffix.
                ' PayType CR with Term 30 shows Credit 30 followed by that suffix.
                worksheet1.Cells(R, C + 5).Value = xPayType & " " & CV.String(dr("Term")) & " วัน"
                worksheet1.Cells(R, C + 6).Value = CV.String(dr("InvDate"))
                worksheet1.Cells(R, C + 7).Value = CV.String(dr("DueDate"))
                ' Amount still owed, Balance minus PayTotal, shown with two decimals.
                worksheet1.Cells(R, C + 8).Value = CV.Double(dr("Balance")) - CV.Double(dr("PayTotal"))

                worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C + 7).Style = mainAlignCenterStyle

                worksheet1.Cells(R, C + 3).Style = mainAlignMiddleStyle
                worksheet1.Cells(R, C + 4).Style = mainAlignMiddleStyle
                worksheet1.Cells(R, C + 8).Style = mainAlignRightStyle

                worksheet1.Cells(R, C + 8).Style.NumberFormat = "#,##0.00"

                R = R + 1
                ' The bar advances per Outstanding row; heading, caption and total rows do not
                ' count.
                progress.Value += 1
                Application.DoEvents()
            Next

            C = 0
            ' Closes the final group; this is skipped when the table had no rows.
            If Not xCustNo.Equals("") Then
                worksheet1.Cells(R, C).Value = "รวม"
                worksheet1.Cells.GetSubrangeAbsolute(R, C, R, C + 7).Merged = True
                worksheet1.Cells(R, C).Style = headTotalStyle

                worksheet1.Cells(R, C + 8).Formula = "=SUM(" & worksheet1.Cells.GetSubrangeAbsolute(R - xNO, C + 8, R - 1, C + 8).ToString & ")"
                worksheet1.Cells(R, C + 8).Style = calculateTotalStyle

                worksheet1.Cells(R, C + 8).Style.NumberFormat = "#,##0.00"

                worksheet1.Rows(R).Height = 400
                R = R + 1
            End If


            ' Defines the col width
            C = 0
            ' Widths in 1/256 character: A is 10 characters, D is 50, and the rest are 20.
            worksheet1.Columns(C).Width = 256 * 10
            worksheet1.Columns(C + 1).Width = 256 * 20
            worksheet1.Columns(C + 2).Width = 256 * 20
            worksheet1.Columns(C + 3).Width = 256 * 50

            worksheet1.Columns(C + 4).Width = 256 * 20
            worksheet1.Columns(C + 5).Width = 256 * 20
            worksheet1.Columns(C + 6).Width = 256 * 20
            worksheet1.Columns(C + 7).Width = 256 * 20
            worksheet1.Columns(C + 8).Width = 256 * 20

            '-----------------------------------------------------------------------------------------------------------------------

            If Not (System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            Try
                ' The output name is fixed; a failed save leaves the flag False and the file
                ' unopened.
                excelFile.SaveXlsx(Application.StartupPath & "\REPORT_EXCEL\72Q.xlsx")
                MessageBox.Show("Generate report success.", "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information)
                result = True
            Catch ex As Exception
                result = False
                MessageBox.Show(ex.Message, "excelFile.SaveXlsx", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If result = True Then
                    System.Diagnostics.Process.Start(Application.StartupPath & "\REPORT_EXCEL\72Q.xlsx")
                End If
            End Try
            '-----------------------------------------------------------------------------------------------------------------------
        Catch ex As Exception
            MessageBox.Show(ex.Message, "generate_Excel_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Fills the working-days sheet of an incentive template through Interop for one branch and
    ''' month, then saves it as a 72R file named by branch and month and returns the shared flag. It
    ''' writes one row per working person, grouped by position, and placeholder rows for unfilled
    ''' Manager, Assistance Manager and Trainer Fix slots. Each person row gets daily attendance
    ''' columns, and salesman rows also get per-class net sales. A block of per-person counts is
    ''' written from row 67.
    ''' </summary>
    Friend Shared Function generate_Incentive_template_excel(ByRef progress As System.Windows.Forms.ProgressBar, ByRef work As System.Windows.Forms.Label _
                                                             , ByVal xBranchCode As String, ByVal xBranchName As String, ByVal xIsNew As String _
                                                             , ByVal xSupNo As String, ByVal xSupName As String, ByVal xDayRunTime As Date, ByVal xYYYYMM As String) As Boolean
        result = False

        Dim xCultureInfo As System.Globalization.CultureInfo = New CultureInfo("en-US")
        ' en-US also governs Date.Parse of the month text and the English month name written into
        ' the sheet.
        Thread.CurrentThread.CurrentCulture = xCultureInfo

        'ชื่อไฟล์ต้นแบบ
        Dim SourceFileName As String = "Incentive_VS.xlsx"
        ' Branch 00 uses its own template variant; every other branch shares the default one.
        If xBranchCode.Equals("00") Then
            SourceFileName = "Incentive_VS-BKK.xlsx"
        End If
        ' ไฟล์ผลลัพธ์
        Dim TargetFileName As String = "72R_Incentive_VS_" & xBranchCode & "_" & xYYYYMM.Replace("/", "") & ".xlsx"

        Try
            ' xYYYYMM comes as year and month joined by a slash, and appending /01 gives the first
            ' day of that month. A text that does not parse throws FormatException, caught by the
            ' outer Catch before Excel is started.
            Dim xDateM As Date = Date.Parse(xYYYYMM & "/01")

            '--------------------------------------------------------------------------------------
            Dim excelApp As Microsoft.Office.Interop.Excel.Application
            Dim excelWorkbook As Microsoft.Office.Interop.Excel.Workbook
            Dim excelWorksheet_W As Microsoft.Office.Interop.Excel.Worksheet
            '--------------------------------------------------------------------------------------
            excelApp = New Microsoft.Office.Interop.Excel.ApplicationClass()

            Try
                ' An open failure jumps to QuitExcel, skipping the save so the flag stays False.
                excelWorkbook = excelApp.Workbooks.Open(IO.Path.Combine(Application.StartupPath & "\Template", SourceFileName))
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Excel Open")
                GoTo QuitExcel
            End Try

            Try
                ' The sheet is looked up by its Thai name, so the template must contain a sheet
                ' with exactly that name; otherwise control jumps to DeletePath.
                excelWorksheet_W = excelWorkbook.Worksheets("วันทำงาน")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Excel Sheet")
                GoTo DeletePath
            End Try

            Dim InvReport As New Report
            '-----------------------------------------------------------------------------------------
            Dim Ds_class As DataSet = New DataSet
            ' Class rows define the sales columns from AQ onward. Class_SalesData gives NetAmount
            ' per vanno and classcode for the month.
            InvReport.Select_Class(Ds_class)

            InvReport.Select_Class_SalesData(Ds_class, xBranchCode, xYYYYMM)
            '-----------------------------------------------------------------------------------------
            Dim ds_wdata As DataSet = New DataSet

            ' Position lists each position with a planned head count in Person. The three
            ' PersonWork queries receive the month with its slash turned into a hyphen.
            InvReport.Select_Position(ds_wdata)

            InvReport.Select_Person_Work(ds_wdata, xBranchCode, xYYYYMM.Replace("/", "-"))

            InvReport.Select_Person_Work_Count(ds_wdata, xBranchCode, xYYYYMM.Replace("/", "-"))

            InvReport.Select_Person_Work_Only_Count(ds_wdata, xBranchCode, xYYYYMM.Replace("/", "-"))
            '--------------------------------------------------------------------------------------

            'ปีเดือน
            excelWorksheet_W.Cells(1, 1) = xBranchCode & "  " & xBranchName
            ' Header cells are 1-based Interop addresses: A1 branch, E1 the xIsNew text, J2 run
            ' time, A3 supervisor and L4 month.
            excelWorksheet_W.Cells(1, 5) = xIsNew
            ' A leading space keeps Excel from turning the timestamp text, and the month text
            ' below, into date values.
            excelWorksheet_W.Cells(2, 10) = " " & xDayRunTime.ToString("yyyy-MM-dd HH:mm:ss")

            excelWorksheet_W.Cells(3, 1) = xSupNo & "  " & xSupName
            excelWorksheet_W.Cells(4, 12) = " " & xDateM.ToString("MMMM yyyy")

            ' The bar counts PersonWork rows; placeholder rows do not advance it.
            progress.Maximum = ds_wdata.Tables("PersonWork").Rows.Count
            progress.Value = 0

            '-----------------------------------------------------------------------------------------------
            Dim R As Int16 = 6 'แถวเริ่มต้น
            Dim C As Int16 = 1 'คอลัมภ์เริ่มต้น
            ' The running number in column A continues across positions rather than restarting.
            Dim xRunNo As Integer = 0
            Dim xSalesNo As String = ""
            Dim xVanno As String = ""
            Dim xClassFilter As String = ""

            Dim xPersons As Integer = 0
            Dim xPosition As String = ""
            ' Positions are handled in the order of the Position table, and each position's people
            ' are written together below the previous position's rows.
            For Each dr_Pos As DataRow In ds_wdata.Tables("Position").Rows

                xPosition = CV.String(dr_Pos("Position"))
                xPersons = CV.Integer(dr_Pos("Person"))

                ' Selects the people of this position by exact position text.
                Dim drs_PersonWork As DataRow() = ds_wdata.Tables("PersonWork").Select("position=" & CSQ(xPosition))

                Dim xCount As Integer = drs_PersonWork.Count

                ' When nobody worked in this position, Manager, Assistance Manager and Trainer Fix
                ' still get one placeholder row per planned person, showing only the position name
                ' in column E. Other positions produce no rows.
                If xCount = 0 Then
                    C = 1

                    'Manager
                    If xPosition.Equals("Manager") OrElse xPosition.Equals("Assistance Manager") OrElse xPosition.Equals("Trainer Fix") Then
                        C = 1
                        Dim i As Integer = 1
                        For i = 1 To xPersons Step 1
                            excelWorksheet_W.Cells(R, C + 4) = xPosition
                            R = R + 1
                            Application.DoEvents()
                        Next
                    End If

                Else

                    ' One row per person: A running number, B VCode, C SalesNo, D name, E position
                    ' and F van.
                    For Each dr_W As DataRow In drs_PersonWork
                        xSalesNo = CV.String(dr_W("SalesNo"))
                        xVanno = CV.String(dr_W("VanNo"))

                        xRunNo = xRunNo + 1
                        C = 1
                        excelWorksheet_W.Cells(R, C) = xRunNo
                        excelWorksheet_W.Cells(R, C + 1) = CV.String(dr_W("VCode"))
                        excelWorksheet_W.Cells(R, C + 2) = xSalesNo
                        excelWorksheet_W.Cells(R, C + 3) = CV.String(dr_W("Name"))
                        excelWorksheet_W.Cells(R, C + 4) = CV.String(dr_W("Position"))
                        excelWorksheet_W.Cells(R, C + 5) = xVanno

                        'พนง. ซ้อน
                        If xPosition.Equals("Salesman") Then
                            ' For salesmen, G and H receive the Get_VCode results for Driver and
                            ' for Trainer Rollout with this row's van.
                            excelWorksheet_W.Cells(R, C + 6) = InvReport.Get_VCode("Driver", xVanno)
                            excelWorksheet_W.Cells(R, C + 7) = InvReport.Get_VCode("Trainer Rollout", xVanno)
                        End If


                        'วันทำงาน
                        C = 12
                        ' Day columns D01 to D31 go to L through AP, each passed through
                        ' WorkedDay. All 31 columns are read from the row whatever the month's
                        ' length.
                        excelWorksheet_W.Cells(R, C) = WorkedDay(CV.String(dr_W("D01")))
                        excelWorksheet_W.Cells(R, C + 1) = WorkedDay(CV.String(dr_W("D02")))
                        excelWorksheet_W.Cells(R, C + 2) = WorkedDay(CV.String(dr_W("D03")))
                        excelWorksheet_W.Cells(R, C + 3) = WorkedDay(CV.String(dr_W("D04")))
                        excelWorksheet_W.Cells(R, C + 4) = WorkedDay(CV.String(dr_W("D05")))
                        excelWorksheet_W.Cells(R, C + 5) = WorkedDay(CV.String(dr_W("D06")))
                        excelWorksheet_W.Cells(R, C + 6) = WorkedDay(CV.String(dr_W("D07")))
                        excelWorksheet_W.Cells(R, C + 7) = WorkedDay(CV.String(dr_W("D08")))
                        excelWorksheet_W.Cells(R, C + 8) = WorkedDay(CV.String(dr_W("D09")))
                        excelWorksheet_W.Cells(R, C + 9) = WorkedDay(CV.String(dr_W("D10")))

                        excelWorksheet_W.Cells(R, C + 10) = WorkedDay(CV.String(dr_W("D11")))
                        excelWorksheet_W.Cells(R, C + 11) = WorkedDay(CV.String(dr_W("D12")))
                        excelWorksheet_W.Cells(R, C + 12) = WorkedDay(CV.String(dr_W("D13")))
                        excelWorksheet_W.Cells(R, C + 13) = WorkedDay(CV.String(dr_W("D14")))
                        excelWorksheet_W.Cells(R, C + 14) = WorkedDay(CV.String(dr_W("D15")))
                        excelWorksheet_W.Cells(R, C + 15) = WorkedDay(CV.String(dr_W("D16")))
                        excelWorksheet_W.Cells(R, C + 16) = WorkedDay(CV.String(dr_W("D17")))
                        excelWorksheet_W.Cells(R, C + 17) = WorkedDay(CV.String(dr_W("D18")))
                        excelWorksheet_W.Cells(R, C + 18) = WorkedDay(CV.String(dr_W("D19")))
                        excelWorksheet_W.Cells(R, C + 19) = WorkedDay(CV.String(dr_W("D20")))

                        excelWorksheet_W.Cells(R, C + 20) = WorkedDay(CV.String(dr_W("D21")))
                        excelWorksheet_W.Cells(R, C + 21) = WorkedDay(CV.String(dr_W("D22")))
                        excelWorksheet_W.Cells(R, C + 22) = WorkedDay(CV.String(dr_W("D23")))
                        excelWorksheet_W.Cells(R, C + 23) = WorkedDay(CV.String(dr_W("D24")))
                        excelWorksheet_W.Cells(R, C + 24) = WorkedDay(CV.String(dr_W("D25")))
                        excelWorksheet_W.Cells(R, C + 25) = WorkedDay(CV.String(dr_W("D26")))
                        excelWorksheet_W.Cells(R, C + 26) = WorkedDay(CV.String(dr_W("D27")))
                        excelWorksheet_W.Cells(R, C + 27) = WorkedDay(CV.String(dr_W("D28")))
                        excelWorksheet_W.Cells(R, C + 28) = WorkedDay(CV.String(dr_W("D29")))
                        excelWorksheet_W.Cells(R, C + 29) = WorkedDay(CV.String(dr_W("D30")))

                        excelWorksheet_W.Cells(R, C + 30) = WorkedDay(CV.String(dr_W("D31")))

                        If xPosition.Equals("Salesman") Then

                            'Sales data
                            C = 43
                            ' Sales columns start at AQ, one per Class row in table order. Each
                            ' holds the NetAmount for this van and class, or an empty text when
                            ' there is none. The column after the last class gets the selling-day
                            ' count.
                            Dim drs_R As DataRow()
                            For Each dr_Class As DataRow In Ds_class.Tables("Class").Rows
                                ' The filter pairs the person's van with each class code, so sales
                                ' follow the van rather than the SalesNo.
                                xClassFilter = " vanno=" & CSQ(xVanno) & " and classcode=" & CSQ(CV.String(dr_Class("ClassCode")))

                                drs_R = Ds_class.Tables("Class_SalesData").Select(xClassFilter)

                                If drs_R.Length > 0 Then
                                    excelWorksheet_W.Cells(R, C) = CV.Double(drs_R(0)("NetAmount"))
                                Else
                                    excelWorksheet_W.Cells(R, C) = ""
                                End If
                                C = C + 1
                            Next

                            'จน. วันขายได้
                            drs_R = ds_wdata.Tables("PersonWork_Only_Count").Select(" vcode = " & CSQ(CV.String(dr_W("VCode"))) & " ")
                            ' Looks up count_dd for this person's VCode, writing 0 when
                            ' PersonWork_Only_Count has no row for it.
                            If drs_R.Length > 0 Then
                                excelWorksheet_W.Cells(R, C) = CV.Integer(drs_R(0)("count_dd"))
                            Else
                                excelWorksheet_W.Cells(R, C) = 0
                            End If

                        End If

                        ' Counts down the planned slots. Once more people than planned have been
                        ' written it goes negative, and the fill loop below runs zero times.
                        xPersons = xPersons - 1

                        R = R + 1
                        progress.Value += 1
                    Next


                    ' Remaining slots of these three positions become placeholder rows. A planned
                    ' Manager count of 2 with one working manager gives one person row and one
                    ' placeholder.
                    If xPosition.Equals("Manager") OrElse xPosition.Equals("Assistance Manager") OrElse xPosition.Equals("Trainer Fix") Then

                        C = 1
                        Dim i As Integer = 1
                        For i = 1 To xPersons Step 1
                            excelWorksheet_W.Cells(R, C + 4) = xPosition
                            R = R + 1
                            Application.DoEvents()
                        Next

                    End If

                End If

            Next

            '--------------------------------------------------------------------------------
            R = 67
            ' The count block starts at fixed row 67 and writes columns E, F, H and I, leaving G
            ' alone. Person and placeholder rows therefore have to end above row 67, or they are
            ' written over.
            C = 5
            For Each dr_WCNT As DataRow In ds_wdata.Tables("PersonWork_Count").Rows

                excelWorksheet_W.Cells(R, C) = CV.String(dr_WCNT("VCode"))
                excelWorksheet_W.Cells(R, C + 1) = CV.String(dr_WCNT("DDD"))
                excelWorksheet_W.Cells(R, C + 3) = CV.String(dr_WCNT("Count_Work_Only"))
                excelWorksheet_W.Cells(R, C + 4) = CV.String(dr_WCNT("Count_Work_Normal"))

                R = R + 1
            Next
            '-----------------------------------------------------------------------------------------------------------------------
            Console.WriteLine()

            ' Suppresses the overwrite prompt so SaveAs replaces an earlier file for the same
            ' branch and month.
            excelApp.DisplayAlerts = False

            If Not (IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If
            ' The output name is 72R_Incentive_VS_, the branch code, an underscore and the month
            ' digits without the slash.
            excelWorkbook.SaveAs(IO.Path.Combine(Application.StartupPath & "\REPORT_EXCEL", TargetFileName))
            result = True

' These labels are reached on the normal path and by the jumps above; releaseObject absorbs a
' worksheet variable that is still Nothing.
DeletePath:
            releaseObject(excelWorksheet_W)
            releaseObject(excelWorkbook)

QuitExcel:
            excelApp.Quit()
            releaseObject(excelApp)
        Catch ex As Exception
            ' Any exception clears the flag, so the Finally block does not launch the output file.
            result = False
            MessageBox.Show(ex.Message, "generate_Incentive_template_excel")
        Finally

            If result = True Then
                If result = True Then
                    System.Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath & "\REPORT_EXCEL", TargetFileName))
                End If
            End If

            '----------------------------------
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Fills the working-days sheet of the template named after the payment code, with one row per
    ''' salesman of the supervisor. Per class, it writes a share of the salesman's collected
    ''' payments in proportion to that class's net sales for the month. Saves as a 72R file named by
    ''' payment code, branch and month, and returns the shared flag.
    ''' </summary>
    Friend Shared Function generate_Incentive_OB_DS_template_excel(ByRef progress As System.Windows.Forms.ProgressBar, ByRef work As System.Windows.Forms.Label _
                                                                   , ByVal xBranchCode As String, ByVal xBranchName As String, ByVal xIsNew As String _
                                                                   , ByVal xSupNo As String, ByVal xSupName As String, ByVal xPaymentCode As String _
                                                                   , ByVal xDayRunTime As Date, ByVal xYYYYMM As String) As Boolean
        result = False

        Dim xCultureInfo As System.Globalization.CultureInfo = New CultureInfo("en-US")
        Thread.CurrentThread.CurrentCulture = xCultureInfo

        'ชื่อไฟล์ต้นแบบ
        Dim SourceFileName As String = xPaymentCode & ".xlsx"

        ' ไฟล์ผลลัพธ์
        Dim TargetFileName As String = "72R_" & xPaymentCode & "_" & xBranchCode & "_" & xYYYYMM.Replace("/", "") & ".xlsx"

        Try
            ' Parsed under en-US, as in the incentive method; a bad month text throws before Excel
            ' is started.
            Dim xDateM As Date = Date.Parse(xYYYYMM & "/01")

            '--------------------------------------------------------------------------------------
            Dim excelApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass()
            Dim excelWorkbook As Microsoft.Office.Interop.Excel.Workbook
            Dim excelWorksheet_W As Microsoft.Office.Interop.Excel.Worksheet
            '--------------------------------------------------------------------------------------


            Try
                ' An open failure jumps to QuitExcel; the missing template file name comes from
                ' xPaymentCode.
                excelWorkbook = excelApp.Workbooks.Open(IO.Path.Combine(Application.StartupPath & "\Template", SourceFileName))
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Excel Open")
                GoTo QuitExcel
            End Try

            Try
                excelWorksheet_W = excelWorkbook.Worksheets("วันทำงาน")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Excel Sheet")
                GoTo DeletePath
            End Try

            Dim InvReport As New Report
            '-----------------------------------------------------------------------------------------
            Dim Ds_class As DataSet = New DataSet
            InvReport.Select_Class(Ds_class)

            Dim ds As DataSet = New DataSet
            InvReport.Select_Position(ds)
            ' Salesman, Class_SalesData and PaymentData are all filtered by supervisor and share
            ' one DataSet; Position is loaded into it as well.
            InvReport.Select_Salesman_by_Supervisor(ds, xBranchCode, xSupNo)
            InvReport.Select_Class_SalesData_Supervisor(ds, xBranchCode, xYYYYMM, xSupNo)

            InvReport.Select_Salesman_PaymentData(ds, xBranchCode, xYYYYMM, xSupNo)
            '--------------------------------------------------------------------------------------

            'ปีเดือน
            excelWorksheet_W.Cells(1, 1) = xBranchCode & "  " & xBranchName
            excelWorksheet_W.Cells(1, 5) = xIsNew
            excelWorksheet_W.Cells(2, 10) = " " & xDayRunTime.ToString("yyyy-MM-dd HH:mm:ss")


            excelWorksheet_W.Cells(3, 1) = xSupNo & "  " & xSupName
            excelWorksheet_W.Cells(4, 12) = " " & xDateM.ToString("MMMM yyyy")

            ' The bar counts salesmen, one step per written row.
            progress.Maximum = ds.Tables("Salesman").Rows.Count
            progress.Value = 0

            '-----------------------------------------------------------------------------------------------
            Dim R As Int16 = 6 'แถวเริ่มต้น
            Dim C As Int16 = 1 'คอลัมภ์เริ่มต้น
            Dim xRunNo As Integer = 0
            Dim xSalesNo As String = ""
            Dim xVanno As String = ""
            Dim xWDataFilter As String = ""
            Dim xClassFilter As String = ""

            Dim xSumSales As Double = 0
            Dim xSumPays As Double = 0
            For Each dr As DataRow In ds.Tables("Salesman").Rows

                xSalesNo = CV.String(dr("SalesNo"))
                xVanno = CV.String(dr("VanNo"))

                xRunNo = xRunNo + 1
                C = 1

                ' B and E are blanked. A numbers the rows, C holds SalesNo, D the name and F the
                ' van.
                excelWorksheet_W.Cells(R, C) = xRunNo
                excelWorksheet_W.Cells(R, C + 1) = ""
                excelWorksheet_W.Cells(R, C + 2) = xSalesNo
                excelWorksheet_W.Cells(R, C + 3) = CV.String(dr("SalesName"))
                excelWorksheet_W.Cells(R, C + 4) = ""
                excelWorksheet_W.Cells(R, C + 5) = xVanno

                xClassFilter = "salesno=" & CSQ(xSalesNo)
                ' Month totals for this salesman: net sales over all classes, and the paid amount.
                ' Compute gives DBNull with no matching rows, and that passes through CV.Double.
                xSumSales = CV.Double(ds.Tables("Class_SalesData").Compute("sum(netamount)", xClassFilter))
                xSumPays = CV.Double(ds.Tables("PaymentData").Compute("sum(paytotal)", xClassFilter))

                'Sales data
                C = 43
                For Each dr_Class As DataRow In Ds_class.Tables("Class").Rows
                    xWDataFilter = " salesno=" & CSQ(xSalesNo) & " and classcode=" & CSQ(CV.String(dr_Class("ClassCode")))

                    Dim drs_R As DataRow() = ds.Tables("Class_SalesData").Select(xWDataFilter)

                    If drs_R.Length > 0 Then
                        ' Each class cell is the class net amount scaled by paid over sold. With
                        ' sales of 600 and 400 in two classes and 500 paid, the cells show 300 and
                        ' 200.
                        excelWorksheet_W.Cells(R, C) = (xSumPays / xSumSales) * CV.Double(drs_R(0)("NetAmount"))
                    Else
                        ' An empty text marks a class without sales for this salesman, and the
                        ' ratio is not computed for it.
                        excelWorksheet_W.Cells(R, C) = ""
                    End If
                    C = C + 1
                Next

                ' Only the AQ-onward sales columns are written here; no working-day columns or
                ' count block are filled.
                R = R + 1
                progress.Value += 1
                Application.DoEvents()


            Next

            '-----------------------------------------------------------------------------------------------------------------------
            excelApp.DisplayAlerts = False

            If Not (IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If
            ' The output name is 72R_, the payment code, the branch code and the month digits
            ' without the slash.
            excelWorkbook.SaveAs(IO.Path.Combine(Application.StartupPath & "\REPORT_EXCEL", TargetFileName))
            result = True

DeletePath:
            releaseObject(excelWorksheet_W)
            releaseObject(excelWorkbook)

QuitExcel:
            excelApp.Quit()
            releaseObject(excelApp)
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "generate_Incentive_OB_DS_template_excel")
        Finally

            If result = True Then
                If result = True Then
                    System.Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath & "\REPORT_EXCEL", TargetFileName))
                End If
            End If

            '----------------------------------
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Maps a day code to the value written into the sheet. A value starting with 2| gives the text
    ''' after it; another value starting with 2 gives 1; anything else passes through. For example,
    ''' 2|0.5 gives 0.5, 2 and 25 both give 1, and 1 stays 1.
    ''' </summary>
    Private Shared Function WorkedDay(ByVal xDay As String) As String
        Dim xRev As String = ""
        Try
            If xDay.StartsWith("2|") Then
                ' Replace removes every 2| in the text, not only the leading one.
                xRev = xDay.Replace("2|", "")
            ElseIf xDay.StartsWith("2") Then
                xRev = "1"
            Else
                xRev = xDay
            End If

        Catch ex As Exception
            ' A Nothing argument makes StartsWith throw NullReferenceException, which lands here
            ' and yields an empty cell value.
            xRev = ""
        End Try

        Return xRev
    End Function


End Class
