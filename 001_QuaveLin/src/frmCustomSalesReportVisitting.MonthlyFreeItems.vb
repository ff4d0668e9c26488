' Builds GemBox Excel workbooks for the sales-visit reports on this form. Each function adds one
' worksheet per row of the Sales table read for each comma-separated branch code, with January to
' December running across the columns. The two free-item functions fill a product-by-month grid,
' writing each cell as default units / pieces through Split_ByFactor, and the first also adds two
' monthly total rows. The third function lists the customers visited in each month under a count.
' The table-filling SalesObj calls in a function share one DataSet, and pgbWork, lblWork and
' Application.DoEvents keep the form responsive during the long loops.
Imports System.IO
Imports System.Collections.ObjectModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Math
Imports System.Data.SqlClient
Imports GemBox.Spreadsheet

Partial Public Class frmCustomSalesReportVisitting
    Inherits System.Windows.Forms.Form

#Region "Generate Excel Script"
    ''Sales-Visit คำนวณจำนวนสินค้าแยกตาม ขส./ชิ้น (แบ่งแนวนอน เดือน)
    Private Function Generate6_Excel_Sales_FreeItem_byMonth(ByVal _StringBranchCode As String,
                                       ByVal _StringSalesNo As String,
                                       ByVal _Year As String,
                                       ByVal _choice As String,
                                       ByVal _HeaderPrint As String) As Boolean

        ' One DataSet serves the whole run: the Sales table drives the outer loop, and the
        ' ProductFree table, filled into the same object for each salesman, drives the product
        ' rows.
        Dim ds As New DataSet
        Dim dsData As New DataSet
        Dim dsInfo As New DataSet

        Dim _SalesNo As String = ""
        Dim _ItemCode As String = ""
        ' _Qty1 holds the net pieces for one product and month, and Split_ByFactor writes its
        ' parts into _Qty_CS and _Qty_PC.
        Dim _Qty1 As Double
        Dim _Qty_CS As Double
        Dim _Qty_PC As Double
        Dim _Factor As Double
        ' row is the write cursor, moved down as lines are written; col stays 0, so every cell
        ' address below is a fixed offset from column 0.
        Dim row As Integer = 0
        Dim col As Integer = 0


        Dim styHead As CellStyle
        Dim styHead2 As CellStyle
        Dim styHead3 As CellStyle
        Dim styHead4 As CellStyle
        Dim styHead5 As CellStyle


        Dim ef As ExcelFile
        Dim filename As String
        Try

            SpreadsheetInfo.SetLicense("YOUR-LICENSE-KEY")

            ef = New ExcelFile()

            ' This GemBox limit caps how many cells a group operation, such as styling a range,
            ' may touch before it throws.
            ef.GroupMethodsAffectedCellsLimit = 200000

            ef.DefaultFontName = "Tahoma"
            ' GemBox measures font size in twentieths of a point, so 400 gives 20-point Tahoma as
            ' the workbook default.
            ef.DefaultFontSize = 400

            'Header Style
            Dim sty As New CellStyle
            sty.Font.Weight = ExcelFont.BoldWeight
            sty.HorizontalAlignment = HorizontalAlignmentStyle.Center
            sty.VerticalAlignment = VerticalAlignmentStyle.Top

            sty.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead = sty

            Dim sty2 As New CellStyle
            sty2.Font.Weight = ExcelFont.BoldWeight
            sty2.HorizontalAlignment = HorizontalAlignmentStyle.Center
            sty2.VerticalAlignment = VerticalAlignmentStyle.Top
            sty2.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            sty2.Rotation = 90
            styHead2 = sty2

            Dim sty3 As New CellStyle
            sty3.Font.Weight = ExcelFont.BoldWeight
            sty3.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead3 = sty3

            Dim sty4 As New CellStyle
            sty4.Font.Weight = ExcelFont.LightWeight

            sty4.HorizontalAlignment = HorizontalAlignmentStyle.Center
            sty4.VerticalAlignment = VerticalAlignmentStyle.Top
            sty4.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead4 = sty4

            Dim sty5 As New CellStyle
            sty5.Font.Weight = ExcelFont.LightWeight

            sty5.VerticalAlignment = VerticalAlignmentStyle.Top
            ' This format shows thousands separators and two decimals, e.g. 1234.5 appears as
            ' 1,234.50.
            sty5.NumberFormat = "#,##0.00"

            sty5.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead5 = sty5


            ' The pieces are not trimmed. A quoted list such as '01','02' keeps its quotes in each
            ' code, and the quotes are removed only where the code is displayed.
            Dim tmpBranchCode() As String = _StringBranchCode.Split(",")

            For icount As Integer = 0 To tmpBranchCode.Length - 1

                Dim _BranchCode As String = tmpBranchCode(icount)

                ' The raw code, with any quotes, goes to this query, which fills the Sales table
                ' with the salesmen of this branch matching _StringSalesNo.
                SalesObj.RPT_Select_Sales_BySalesNo_FillterBranch(ds, _BranchCode, _StringSalesNo)

                For Each dataRow0 As DataRow In ds.Tables("Sales").Rows

                    ' A fresh collection for each salesman keeps the totals per sheet. The header
                    ' loop below adds twelve entries, and month i is stored at index i - 1.
                    Dim MonthTotals As Collection(Of Month_CS_PC) = New Collection(Of Month_CS_PC)

                    _SalesNo = CV.String(dataRow0("SalesNo"))
                    Dim _SalesName As String = CV.String(dataRow0("SalesName"))

                    ' The sheet is named after SalesNo, so the workbook has one tab per salesman
                    ' row returned across all branches.
                    Dim ws As ExcelWorksheet = ef.Worksheets.Add(_SalesNo)
                    ws.PrintOptions.Portrait = False

                    row = 0
                    col = 0

                    ' Rows 0 to 3 hold the title, print time, year and company/branch, and row 4
                    ' stays empty before the grid starts at row 5.
                    ws.Cells(row, col).Value = xpcReportName.Text
                    ws.Cells(row + 1, col).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")
                    ws.Cells(row + 2, col).Value = " Year : " & _Year
                    ' Quotes are stripped here so that both the printed code and the branch-name
                    ' lookup use the bare code.
                    ws.Cells(row + 3, col).Value = " Company : " & CompanyName & "       Branch : " + _BranchCode.Replace("'", "") + " " + BranchObj.GetBranchName(_BranchCode.Replace("'", ""))

                    Dim sty00 As New CellStyle
                    sty00.Font.Weight = ExcelFont.BoldWeight
                    sty00.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
                    ws.Cells(row, col).Style = sty00

                    row = 5
                    col = 0

                    ws.Cells(row, col + 0).Value = "Salesman : " + _SalesNo
                    ws.Cells(row, col + 1).Value = "Prouduct"

                    ' Month i goes to column i + 1, so January to December fill columns 2 to 13.
                    ' MonthName gives the name in the current culture.
                    For i As Integer = 1 To 12
                        ws.Cells(row, col + 1 + i).Value = MonthName(i)

                        Dim objMonth_CS_PC As Month_CS_PC = New Month_CS_PC()
                        objMonth_CS_PC.CS = 0
                        objMonth_CS_PC.PC = 0
                        objMonth_CS_PC.Total_PC = 0
                        MonthTotals.Add(objMonth_CS_PC)
                    Next

                    ' The subrange starts at column 0 and is 14 columns wide by 1 row high. It
                    ' styles exactly the label, product and twelve month cells of the header row.
                    ws.Cells.GetSubrangeRelative(row, col + 0, 14, 1).Style = styHead
                    row = row + 1


                    ' This fills the ProductFree table for this salesman and year. The progress
                    ' bar is reset to count that salesman's products, so it restarts for every
                    ' sheet.
                    SalesObj.RPT_GetFreeItem_bySales(_SalesNo, _Year, ds)
                    pgbWork.Maximum = ds.Tables("ProductFree").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True

                    For Each drProduct As DataRow In ds.Tables("ProductFree").Rows

                        _ItemCode = CV.String(drProduct("ItemCode"))
                        _Factor = CV.Double(drProduct("UnitFactorDefault"))

                        ' Each product row carries "code:description" in column 1, and column 0
                        ' stays empty below the salesman label.
                        ws.Cells(row, col + 1).Value = CV.String(drProduct("ItemCode")) & ":" & CV.String(drProduct("ItemDesc"))

                        For i As Integer = 1 To 12

                            ' The month is passed zero-padded, "01" to "12", together with the
                            ' literal "3" as the second argument.
                            _Qty1 = SalesObj.RPT_GetFreeItem_bySalesNo_byItemCode(_SalesNo, "3", Format(i, "00"), _Year, _ItemCode)

                            ' While the box is unchecked, the figure fetched with "4" is
                            ' subtracted for the same month and item. When it is checked, only the
                            ' first figure counts.
                            If chbExcludingCN.Checked = False Then
                                _Qty1 = _Qty1 - SalesObj.RPT_GetFreeItem_bySalesNo_byItemCode(_SalesNo, "4", Format(i, "00"), _Year, _ItemCode)
                            End If

                            ' `\` converts both operands to Long, rounding to nearest with ties to
                            ' even, before dividing. A factor that rounds to 0 cannot divide, so
                            ' that product is shown in pieces only. Example: 27 pieces with factor
                            ' 12 give 2 cases.
                            ' The remainder keeps the sign of _Qty1. If the subtracted amount is
                            ' larger than the sale, e.g. -5 with factor 12, the cell reads "0 /
                            ' -5".
                            Split_ByFactor(_Qty1, _Factor, _Qty_CS, _Qty_PC)

                            ' A month whose split is 0 / 0 leaves its cell empty. Adding its zeros
                            ' to the totals below changes nothing.
                            If _Qty_CS = 0 And _Qty_PC = 0 Then

                            Else
                                ws.Cells(row, col + 1 + i).Value = _Qty_CS.ToString & " / " & _Qty_PC.ToString
                            End If

                            ' The totals add the parts without carrying pieces into units. For
                            ' example, product A at 27 pieces with factor 12 gives 2 / 3, and
                            ' product B at 30 with factor 24 gives 1 / 6. The month then totals 3
                            ' / 9, with Total_PC 57.
                            Dim objMonth_CS_PC As Month_CS_PC = MonthTotals.Item(i - 1)
                            objMonth_CS_PC.CS = objMonth_CS_PC.CS + _Qty_CS
                            objMonth_CS_PC.PC = objMonth_CS_PC.PC + _Qty_PC
                            objMonth_CS_PC.Total_PC = objMonth_CS_PC.Total_PC + _Qty1
                            ' Storing the item back keeps the update even if Month_CS_PC is a
                            ' structure, where the local variable would be a copy.
                            MonthTotals.Item(i - 1) = objMonth_CS_PC

                            ' DoEvents runs after every month cell so the form keeps repainting
                            ' and handling input while the many queries run.
                            Application.DoEvents()

                        Next

                        row = row + 1

                        pgbWork.Value += 1
                        Application.DoEvents()
                    Next

                    ' Skipping a row leaves one blank line between the last product and the
                    ' totals.
                    row = row + 1

                    ' The first total row shows units / pieces per month as text, summed over all
                    ' products of this salesman.
                    ws.Cells(row, col + 0).Value = "รวมทั้งหมด(หน่วยขาย / ชิ้น) : "
                    For i As Integer = 1 To MonthTotals.Count
                        Dim objMonth_CS_PC As Month_CS_PC = MonthTotals.Item(i - 1)
                        ws.Cells(row, col + 1 + i).Value = objMonth_CS_PC.CS.ToString & " / " & objMonth_CS_PC.PC.ToString
                    Next

                    ' The same 14-by-1 subrange as the header gives the totals row its bold
                    ' bordered style.
                    ws.Cells.GetSubrangeRelative(row, col + 0, 14, 1).Style = styHead3

                    row = row + 1

                    ' The second total row writes the summed raw quantities as numbers, so Excel
                    ' can calculate with them.
                    ws.Cells(row, col + 0).Value = "รวมทั้งหมด(ชิ้น) : "
                    For i As Integer = 1 To MonthTotals.Count
                        Dim objMonth_CS_PC As Month_CS_PC = MonthTotals.Item(i - 1)
                        ws.Cells(row, col + 1 + i).Value = objMonth_CS_PC.Total_PC
                    Next

                    ws.Cells.GetSubrangeRelative(row, col + 0, 14, 1).Style = styHead3


                    ' GemBox column width is in 1/256 of a character, so 5000 and 10000 give
                    ' roughly 19 and 39 characters.
                    ws.Columns(0).Width = 5000
                    ws.Columns(1).Width = 10000

                Next

            Next

            ' The output folder sits beside the executable and is created on first use.
            If Not (System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' The name depends only on the report title, so each run writes to the same path.
            filename = Application.StartupPath + "\REPORT_EXCEL\" & xpcReportName.Text & ".xlsx"

            ef.SaveXlsx(filename)

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            ' Opening is tried on its own, so a failure here still returns True because the file
            ' is already saved.
            Try
                System.Diagnostics.Process.Start(filename)
            Catch exOpen As Exception
                MessageBox.Show(exOpen.Message, "Excel", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            Return True

        Catch ex As Exception

            ' On any failure outside the open step, the form flag is set to False and the method
            ' returns False. If the failure comes before SaveXlsx, no file is written.
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    'Sales-Vist
    Private Function Generate6_Excel_Sales_FreeItem_byMonth_(ByVal _StringBranchCode As String,
                                      ByVal _StringSalesNo As String,
                                      ByVal _Year As String,
                                      ByVal _choice As String,
                                      ByVal _HeaderPrint As String) As Boolean

        ' Produces the same per-salesman product grid without the total rows. The title is
        ' suffixed with _HeaderPrint, the branch line leaves out the company, and the file name
        ' carries _choice.
        Dim ds As New DataSet
        Dim dsData As New DataSet
        Dim dsInfo As New DataSet

        Dim _SalesNo As String = ""
        Dim _ItemCode As String = ""
        Dim _Qty1 As Double
        Dim _Qty_CS As Double
        Dim _Qty_PC As Double
        Dim _Factor As Double
        Dim row As Integer = 0
        Dim col As Integer = 0


        Dim styHead As CellStyle
        Dim styHead2 As CellStyle
        Dim styHead3 As CellStyle
        Dim styHead4 As CellStyle
        Dim styHead5 As CellStyle


        Dim ef As ExcelFile
        Dim filename As String
        Try

            SpreadsheetInfo.SetLicense("YOUR-LICENSE-KEY")
            ef = New ExcelFile()

            ef.GroupMethodsAffectedCellsLimit = 200000

            ef.DefaultFontName = "Tahoma"
            ef.DefaultFontSize = 400


            'Header Style
            Dim sty As New CellStyle
            sty.Font.Weight = ExcelFont.BoldWeight
            sty.HorizontalAlignment = HorizontalAlignmentStyle.Center
            sty.VerticalAlignment = VerticalAlignmentStyle.Top

            sty.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead = sty

            Dim sty2 As New CellStyle
            sty2.Font.Weight = ExcelFont.BoldWeight
            sty2.HorizontalAlignment = HorizontalAlignmentStyle.Center
            sty2.VerticalAlignment = VerticalAlignmentStyle.Top
            sty2.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            sty2.Rotation = 90
            styHead2 = sty2

            Dim sty3 As New CellStyle
            sty3.Font.Weight = ExcelFont.LightWeight
            sty3.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead3 = sty3

            Dim sty4 As New CellStyle
            sty4.Font.Weight = ExcelFont.LightWeight

            sty4.HorizontalAlignment = HorizontalAlignmentStyle.Center
            sty4.VerticalAlignment = VerticalAlignmentStyle.Top
            sty4.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead4 = sty4

            Dim sty5 As New CellStyle
            sty5.Font.Weight = ExcelFont.LightWeight

            sty5.VerticalAlignment = VerticalAlignmentStyle.Top
            sty5.NumberFormat = "#,##0.00"

            sty5.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead5 = sty5


            Dim tmpBranchCode() As String = _StringBranchCode.Split(",")

            For icount As Integer = 0 To tmpBranchCode.Length - 1

                Dim _BranchCode As String = tmpBranchCode(icount)

                SalesObj.RPT_Select_Sales_BySalesNo_FillterBranch(ds, _BranchCode, _StringSalesNo)

                For Each dataRow0 As DataRow In ds.Tables("Sales").Rows

                    _SalesNo = CV.String(dataRow0("SalesNo"))
                    Dim _SalesName As String = CV.String(dataRow0("SalesName"))

                    Dim ws As ExcelWorksheet = ef.Worksheets.Add(_SalesNo)
                    ws.PrintOptions.Portrait = False

                    row = 0
                    col = 0

                    ' The title cell combines the report name with _HeaderPrint, and the rest of
                    ' the header block matches the first report.
                    ws.Cells(row, col).Value = xpcReportName.Text & " - " & _HeaderPrint
                    ws.Cells(row + 1, col).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")
                    ws.Cells(row + 2, col).Value = " Year : " & _Year
                    ws.Cells(row + 3, col).Value = " Branch : " + _BranchCode.Replace("'", "") + " " + BranchObj.GetBranchName(_BranchCode.Replace("'", ""))

                    Dim sty00 As New CellStyle
                    sty00.Font.Weight = ExcelFont.BoldWeight
                    sty00.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
                    ws.Cells(row, col).Style = sty00

                    row = 5
                    col = 0

                    ws.Cells(row, col + 0).Value = "Salesman : " + _SalesNo
                    ws.Cells(row, col + 1).Value = "Prouduct"

                    ' No month accumulator is built here, so this loop only writes the month
                    ' headers.
                    For i As Integer = 1 To 12
                        ws.Cells(row, col + 1 + i).Value = MonthName(i)

                    Next

                    ws.Cells.GetSubrangeRelative(row, col + 0, 14, 1).Style = styHead
                    row = row + 1


                    SalesObj.RPT_GetFreeItem_bySales(_SalesNo, _Year, ds)
                    pgbWork.Maximum = ds.Tables("ProductFree").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True

                    For Each drProduct As DataRow In ds.Tables("ProductFree").Rows

                        _ItemCode = CV.String(drProduct("ItemCode"))
                        _Factor = CV.Double(drProduct("UnitFactorDefault"))

                        ws.Cells(row, col + 1).Value = CV.String(drProduct("ItemCode")) & ":" & CV.String(drProduct("ItemDesc"))

                        For i As Integer = 1 To 12

                            _Qty1 = SalesObj.RPT_GetFreeItem_bySalesNo_byItemCode(_SalesNo, "3", Format(i, "00"), _Year, _ItemCode)

                            If chbExcludingCN.Checked = False Then
                                _Qty1 = _Qty1 - SalesObj.RPT_GetFreeItem_bySalesNo_byItemCode(_SalesNo, "4", Format(i, "00"), _Year, _ItemCode)
                            End If

                            ' The split follows the same rounding as in the first report. With no
                            ' totals kept, a 0 / 0 month simply stays blank.
                            Split_ByFactor(_Qty1, _Factor, _Qty_CS, _Qty_PC)

                            If _Qty_CS = 0 And _Qty_PC = 0 Then

                            Else
                                ws.Cells(row, col + 1 + i).Value = _Qty_CS.ToString & " / " & _Qty_PC.ToString
                            End If

                            Application.DoEvents()

                        Next

                        row = row + 1

                        pgbWork.Value += 1
                        Application.DoEvents()
                    Next

                    ' The two leading columns are widened to hold the salesman label and the
                    ' product "code:description" text.
                    ws.Columns(0).Width = 5000
                    ws.Columns(1).Width = 10000

                Next

            Next

            If Not (System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' Adding _choice to the name lets runs with different choices save to separate files,
            ' while repeating a choice reuses the same path.
            filename = Application.StartupPath + "\REPORT_EXCEL\" & xpcReportName.Text & "_" & _choice & ".xlsx"

            ef.SaveXlsx(filename)

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            ' This open call sits inside the main Try. If it throws, the saved file stays, but the
            ' method reports an error and returns False.
            System.Diagnostics.Process.Start(filename)
            Return True

        Catch ex As Exception

            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Lists, for each salesman sheet, how many customers were visited in each month of _Year, with
    ''' the customer list written below each count.
    ''' </summary>
    Private Function Generate2_Excel_Sales_Visited_Customer(ByVal _StringBranchCode As String,
                                       ByVal _StringSalesNo As String,
                                       ByVal _Year As String,
                                       ByVal _choice As String,
                                       ByVal _HeaderPrint As String) As Boolean

        ' The same DataSet first holds the Sales table, then the Customer table, which is refilled
        ' for every salesman and month.
        Dim ds As New DataSet

        Dim row As Integer = 0
        Dim col As Integer = 0
        Dim rowPlan As Integer


        Dim styHead As CellStyle
        Dim styHead2 As CellStyle
        Dim styHead3 As CellStyle
        Dim styHead4 As CellStyle
        Dim styHead5 As CellStyle


        Dim ef As ExcelFile
        Dim filename As String
        Try

            SpreadsheetInfo.SetLicense("YOUR-LICENSE-KEY")
            ef = New ExcelFile()

            ef.GroupMethodsAffectedCellsLimit = 200000

            ef.DefaultFontName = "Tahoma"
            ef.DefaultFontSize = 400


            'Header Style
            Dim sty As New CellStyle
            sty.Font.Weight = ExcelFont.BoldWeight
            sty.HorizontalAlignment = HorizontalAlignmentStyle.Center
            sty.VerticalAlignment = VerticalAlignmentStyle.Top

            sty.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead = sty

            Dim sty2 As New CellStyle
            sty2.Font.Weight = ExcelFont.BoldWeight
            sty2.VerticalAlignment = VerticalAlignmentStyle.Top
            sty2.Borders.SetBorders(MultipleBorders.None, Color.Black, LineStyle.Thin)
            sty2.Rotation = 90
            styHead2 = sty2

            Dim sty3 As New CellStyle
            sty3.Font.Weight = ExcelFont.LightWeight
            sty3.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead3 = sty3

            Dim sty4 As New CellStyle
            sty4.Font.Weight = ExcelFont.LightWeight

            sty4.HorizontalAlignment = HorizontalAlignmentStyle.Center
            sty4.VerticalAlignment = VerticalAlignmentStyle.Top
            sty4.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead4 = sty4

            Dim sty5 As New CellStyle
            sty5.Font.Weight = ExcelFont.LightWeight

            sty5.VerticalAlignment = VerticalAlignmentStyle.Top
            sty5.NumberFormat = "#,##0.00"

            sty5.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
            styHead5 = sty5


            Dim tmpBranchCode() As String = _StringBranchCode.Split(",")

            For icount As Integer = 0 To tmpBranchCode.Length - 1

                Dim _BranchCode As String = tmpBranchCode(icount)

                SalesObj.RPT_Select_Sales_BySalesNo_FillterBranch(ds, _BranchCode, _StringSalesNo)

                ' Branches with no salesmen add no sheet. Otherwise the progress bar is reset to
                ' count this branch's salesmen.
                If ds.Tables("Sales").Rows.Count > 0 Then

                    pgbWork.Maximum = ds.Tables("Sales").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True

                    For Each dataRow0 As DataRow In ds.Tables("Sales").Rows


                        ' Despite its name, this variable holds SalesNo, which serves as both the
                        ' sheet name and the query key.
                        Dim _SalesName As String = CV.String(dataRow0("SalesNo"))

                        Dim ws As ExcelWorksheet = ef.Worksheets.Add(_SalesName)
                        ws.PrintOptions.Portrait = False

                        row = 0
                        col = 0

                        ws.Cells(row, col).Value = xpcReportName.Text
                        ws.Cells(row + 1, col).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")
                        ws.Cells(row + 2, col).Value = " Year : " & _Year
                        ws.Cells(row + 3, col).Value = " Company : " & CompanyName & "       Branch : " + _BranchCode.Replace("'", "") + " " + BranchObj.GetBranchName(_BranchCode.Replace("'", ""))

                        Dim sty00 As New CellStyle
                        sty00.Font.Weight = ExcelFont.BoldWeight
                        sty00.Borders.SetBorders(MultipleBorders.AllThickBorders, Color.Black, LineStyle.Thin)
                        ws.Cells(row, col).Style = sty00

                        row = 5
                        col = 0

                        ws.Cells(row, col + 0).Value = "Sales No"
                        ws.Cells(row, col + 1).Value = "Customer"

                        For i As Integer = 1 To 12
                            ws.Cells(row, col + 1 + i).Value = MonthName(i)
                        Next

                        ws.Cells.GetSubrangeRelative(row, col + 0, 14, 1).Style = styHead

                        row = row + 1


                        ' Row 6 is labelled "Total" and receives each month's customer count in
                        ' that month's column.
                        ws.Cells(row, col + 0).Value = _SalesName
                        ws.Cells(row, col + 1).Value = "Total"

                        ws.Cells.GetSubrangeRelative(row, col + 0, 14, 1).Style = styHead

                        ' rowPlan anchors the count row. Each month starts again from it, so every
                        ' month's list begins on row 7 in its own column. For example, 3 customers
                        ' in January put 3 in row 6 and the names in rows 7 to 9.
                        rowPlan = row

                        For i As Integer = 1 To 12

                            row = rowPlan

                            ' The month is passed zero-padded, "01" to "12", and the result
                            ' replaces the Customer table from the previous month.
                            SalesObj.RPT_GetSalesWork_Day_InMonth_Customer(_SalesName, Format(i, "00"), _Year, ds)

                            ' The count is written as a number and equals the number of names
                            ' listed below it.
                            ws.Cells(row, col + 1 + i).Value = ds.Tables("Customer").Rows.Count

                            For Each drCustomer As DataRow In ds.Tables("Customer").Rows
                                row = row + 1
                                ws.Cells(row, col + 1 + i).Value = CV.String(drCustomer("CustNo")) & ":" & CV.String(drCustomer("CustName"))
                            Next

                        Next

                        ' Progress advances once per salesman, after all twelve months are
                        ' written.
                        pgbWork.Value += 1
                        Application.DoEvents()

                    Next

                End If

            Next


            If Not (System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL")) Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' The timestamp to the second gives each run a new file, unless two runs finish within
            ' the same second.
            filename = Application.StartupPath + "\REPORT_EXCEL\" & xpcReportName.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"

            ef.SaveXlsx(filename)

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            ' Opening happens inside the main Try, so an error here reports failure even though
            ' the workbook is already saved.
            System.Diagnostics.Process.Start(filename)
            Return True

        Catch ex As Exception

            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Visited_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Splits a quantity in smallest units into whole default units and the rest, e.g. 27 with a
    ''' factor of 12 gives 2 and 3. `\` turns both operands into Long first, so a factor that rounds
    ''' to 0 cannot divide: the whole quantity then stays in smallest units.
    ''' </summary>
    Private Shared Sub Split_ByFactor(ByVal xQty As Double, ByVal xFactor As Double, ByRef xBig As Double, ByRef xSmall As Double)
        ' CLng rounds ties to even, so a factor of 0.5 becomes 0 and takes this branch, while 1.5
        ' becomes 2 and divides.
        If CLng(xFactor) = 0 Then
            xBig = 0
            xSmall = xQty
        Else
            xBig = xQty \ xFactor
            ' Mod works on the Double values without rounding them first. For 27.6 pieces and
            ' factor 12, the split gives 2 units and 3.6 pieces.
            xSmall = xQty Mod xFactor
        End If
    End Sub

End Class
