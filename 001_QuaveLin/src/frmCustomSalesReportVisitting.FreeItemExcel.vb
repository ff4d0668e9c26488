' Builds Excel workbooks with GemBox.Spreadsheet that tabulate free-item quantities month by month
' for one year. Each month cell is written as the pair of values Split_ByFactor leaves in CS and
' PC, and those pairs are summed into per-month totals. Generate4_Excel_Sales_FreeItem makes one
' sheet per listed branch. Generate4_6_Excel_Sales_FreeItem makes a combined "Total" sheet, then
' one sheet per salesman of each branch, and can net out a second transaction type. Both fill a
' reused DataSet through SalesObj, update pgbWork and lblWork while looping, save under a
' REPORT_EXCEL folder beside the executable, and open the result.
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GemBox.Spreadsheet
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data.OleDb
Imports System.Collections.ObjectModel
Partial Public Class frmCustomSalesReportVisitting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once the workbook is saved and opened; any exception on the way returns False
    ''' and nothing is saved. _StringBranchCode is a comma-separated list whose entries may carry
    ''' single quotes, e.g. "'A01','B02'". The quotes are stripped for each query, the sheet name
    ''' and the header. A branch with no FreeProduct rows gets no sheet at all.
    ''' </summary>
    Private Function Generate4_Excel_Sales_FreeItem(ByVal _StringBranchCode As String, ByVal _StringSalesNo As String, ByVal _Year As String, ByVal _choice As String, ByVal _HeaderPrint As String) As Boolean
        Dim MyDS As New DataSet
        Dim MyDS_Branch As New DataSet
        Dim MyDS_Salesman As New DataSet
        Dim _TotalRow As Integer, _TotalColumn As Integer = 0

        Try
            ' GemBox needs the license set before the ExcelFile below is created and used.
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
            Dim _ExcelFile As New ExcelFile
            ' Raises the cap on how many cells one range operation, such as the subrange style
            ' assignments below, may touch.
            _ExcelFile.GroupMethodsAffectedCellsLimit = 200000
            _ExcelFile.DefaultFontName = "Tahoma"
            _ExcelFile.DefaultFontSize = 400

            ' Header style: bold, centered both ways, with a thin black border on all sides. It is
            ' shared by the header row of every sheet in this call.
            Dim _Bold_BorderFull As New CellStyle()
            _Bold_BorderFull.Font.Weight = ExcelFont.BoldWeight
            _Bold_BorderFull.HorizontalAlignment = HorizontalAlignmentStyle.Center
            _Bold_BorderFull.VerticalAlignment = VerticalAlignmentStyle.Center
            _Bold_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            Dim _Bold_90deg_BorderFull As New CellStyle()
            _Bold_90deg_BorderFull.Font.Weight = ExcelFont.BoldWeight
            _Bold_90deg_BorderFull.HorizontalAlignment = HorizontalAlignmentStyle.Center
            _Bold_90deg_BorderFull.VerticalAlignment = VerticalAlignmentStyle.Center
            _Bold_90deg_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)
            _Bold_90deg_BorderFull.Rotation = 90

            Dim _NOBold_BorderFull As New CellStyle()
            _NOBold_BorderFull.Font.Weight = ExcelFont.NormalWeight
            _NOBold_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            Dim _NOBold_Center_BorderFull As New CellStyle()
            _NOBold_Center_BorderFull.Font.Weight = ExcelFont.NormalWeight
            _NOBold_Center_BorderFull.HorizontalAlignment = HorizontalAlignmentStyle.Center
            _NOBold_Center_BorderFull.VerticalAlignment = VerticalAlignmentStyle.Center
            _NOBold_Center_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            Dim _NOBold_Number_BorderFull As New CellStyle()
            _NOBold_Number_BorderFull.Font.Weight = ExcelFont.NormalWeight
            _NOBold_Number_BorderFull.NumberFormat = "#,##0"
            _NOBold_Number_BorderFull.VerticalAlignment = VerticalAlignmentStyle.Center
            _NOBold_Number_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            ' Style for item rows. "#,##0" only affects numeric cell values, so the text pairs
            ' such as "2 / 3" keep their own form.
            Dim _NOBold_Number As New CellStyle()
            _NOBold_Number.Font.Weight = ExcelFont.NormalWeight
            _NOBold_Number.NumberFormat = "#,##0"
            _NOBold_Number.VerticalAlignment = VerticalAlignmentStyle.Center
            _NOBold_Number.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            ' Bold bordered style for total rows. As with the item style, the number format only
            ' matters for numeric cells.
            Dim _Total_Number As New CellStyle()
            _Total_Number.Font.Weight = ExcelFont.BoldWeight
            _Total_Number.NumberFormat = "#,##0"
            _Total_Number.VerticalAlignment = VerticalAlignmentStyle.Center
            _Total_Number.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            'Free
            Dim arrBranchCode_assign() As String = _StringBranchCode.Split(CChar(","))
            ' Declared once outside the loop. Each iteration reassigns MySheet and MyCellStyle to
            ' a fresh sheet and a fresh style.
            Dim Branch_Str As String, MySheet As ExcelWorksheet, MyCellStyle As CellStyle
            Dim Row, Column As Integer
            For Each Branch_Str In arrBranchCode_assign
                ' The same MyDS is refilled for every branch, and only its FreeProduct table is
                ' read here.
                SalesObj.RPT_GetFreeItem_byBranch(Branch_Str.Replace("'", ""), _Year, MyDS)
                If MyDS.Tables("FreeProduct").Rows.Count > 0 Then
                    ' A new accumulator list per branch, so month totals never carry over from one
                    ' branch sheet to the next.
                    Dim MyList As New Collection(Of Month_CS_PC)
                    MySheet = _ExcelFile.Worksheets.Add(Branch_Str.Replace("'", ""))
                    MySheet.PrintOptions.Portrait = False
                    Row = 0
                    Column = 0
                    ' Rows 0 to 3 hold the title block; only the report name in row 0 gets a
                    ' style. Row 4 stays empty.
                    MySheet.Cells(0, Column).Value = xpcReportName.Text
                    ' The date comes from LANRERO.CurrentDate, while the time comes from the
                    ' local clock.
                    MySheet.Cells(1, Column).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(DateAndTime.Now, ":")
                    MySheet.Cells(2, Column).Value = " Year : " & _Year
                    MySheet.Cells(3, Column).Value = " Company : " & CompanyName & "       Branch : " & Branch_Str.Replace("'", "") & " " & BranchObj.GetBranchName(Branch_Str.Replace("'", ""))
                    MyCellStyle = New CellStyle
                    MyCellStyle.Font.Weight = ExcelFont.BoldWeight
                    MyCellStyle.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)
                    MySheet.Cells(0, Column).Style = MyCellStyle
                    Row = 5
                    Column = 0
                    MySheet.Cells(Row, 0).Value = "Free Product"
                    MySheet.Cells(Row, 1).Value = " "
                    Dim j As Integer
                    ' Months map to columns 1 + j, so January is column 2 and December column 13.
                    ' The same loop seeds 12 zeroed accumulators that are later addressed by j -
                    ' 1.
                    For j = 1 To 12
                        MySheet.Cells(Row, 1 + j).Value = DateAndTime.MonthName(j, False)
                        Dim MyMonthStr As New Month_CS_PC
                        MyMonthStr.CS = 0
                        MyMonthStr.PC = 0
                        MyList.Add(MyMonthStr)
                    Next
                    ' GetSubrangeRelative takes first row, first column, width and height, so this
                    ' styles columns 0 to 13 of the header row.
                    MySheet.Cells.GetSubrangeRelative(Row, 0, 14, 1).Style = _Bold_BorderFull

                    ' The progress bar counts items on the current sheet and is reset for each
                    ' branch.
                    pgbWork.Maximum = MyDS.Tables("FreeProduct").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True
                    For Each row_FreeProduct As DataRow In MyDS.Tables("FreeProduct").Rows
                        Dim FreeProduct_ItemCode As String = CV.String(row_FreeProduct("ItemCode")), FreeProduct_ItemDesc As String = CV.String(row_FreeProduct("ItemDesc"))
                        ' This report splits by UnitFactorDefault, while the other function in
                        ' this file uses UnitFactorMax.
                        Dim UnitFactor As Double = CV.Double(row_FreeProduct("UnitFactorDefault"))
                        Row = Row + 1
                        MySheet.Cells(Row, 0).Value = FreeProduct_ItemCode & ":" & FreeProduct_ItemDesc
                        For j = 1 To 12
                            ' The month goes to the query as a two-digit string, e.g. 3 becomes
                            ' "03".
                            Dim CS_PC As Double = SalesObj.RPT_GetFreeItem_byItemCode_Branch(Branch_Str.Replace("'", ""), Format(j, "00"), _Year, FreeProduct_ItemCode)
                            ' VB integer division on Doubles rounds both operands to whole numbers
                            ' first, then splits the smallest-unit quantity into large and small
                            ' units: 27 with a factor of 12 gives 2 / 3. A factor that rounds to 0
                            ' cannot divide, so that product is shown in pieces only.
                            Dim CS, PC As Double
                            Split_ByFactor(CS_PC, UnitFactor, CS, PC)
                            ' A zero pair leaves the cell blank. Adding it to the totals below
                            ' changes nothing.
                            If CS = 0 And PC = 0 Then

                            Else
                                MySheet.Cells(Row, 1 + j).Value = CS.ToString & " / " & PC.ToString
                            End If
                            Dim MyMonthStr As Month_CS_PC
                            ' The element is read, changed and stored back. This keeps the total
                            ' correct whether Month_CS_PC is a structure (copied on read) or a
                            ' class.
                            MyMonthStr = MyList.Item(j - 1)
                            MyMonthStr.CS = MyMonthStr.CS + CS
                            MyMonthStr.PC = MyMonthStr.PC + PC
                            MyList.Item(j - 1) = MyMonthStr
                        Next
                        ' Styles the month columns 1 to 13 of the item row. Column 0 keeps the
                        ' default style.
                        MySheet.Cells.GetSubrangeRelative(Row, 1, 13, 1).Style = _NOBold_Number
                        pgbWork.Value = pgbWork.Value + 1
                        ' Lets the form repaint the progress bar between items. Other queued form
                        ' events can also run at this point.
                        Application.DoEvents()
                    Next
                    ' The total row sits directly under the last item. Large and small units are
                    ' summed separately with no regrouping: items showing 0 / 8 and 0 / 7 give a
                    ' total of 0 / 15. Unlike item cells, empty months print "0 / 0".
                    Row = Row + 1
                    MySheet.Cells(Row, 0).Value = "Total : "
                    For j = 1 To MyList.Count
                        Dim MyMonthStr As Month_CS_PC
                        MyMonthStr = MyList.Item(j - 1)
                        MySheet.Cells(Row, 1 + j).Value = MyMonthStr.CS.ToString & " / " & MyMonthStr.PC.ToString
                    Next
                    MySheet.Cells.GetSubrangeRelative(Row, 0, 14, 1).Style = _Total_Number
                    ' GemBox column width is in 1/256 of a character, so 10000 is roughly 39
                    ' characters for the item code and description.
                    MySheet.Columns(0).Width = 10000
                End If
            Next
            'Free END


            If Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                ' Creates the output folder on first use. Later runs find it and skip this step.
                Call System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If
            ' The file name comes only from the report name box, so each run overwrites the
            ' previous file of the same name.
            Dim _FileRealName As String = Application.StartupPath & "\REPORT_EXCEL\" & xpcReportName.Text & ".xlsx"
            _ExcelFile.SaveXlsx(_FileRealName)
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            ' Opens the saved file with whatever application the system associates with .xlsx.
            System.Diagnostics.Process.Start(_FileRealName)

            Return True
        Catch ex As Exception
            ' Sets the return value through the function name. ChooseRpt_Excel is also cleared so
            ' the form knows the export did not complete.
            Generate4_Excel_Sales_FreeItem = False
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Makes a combined sheet for all listed branches, then one sheet per salesman in each branch.
    ''' Both parts write the same month grid with an added Standard Price column and a second,
    ''' purely numeric total row. When chbExcludingCN is unchecked, quantities of type "4" are
    ''' subtracted from type "3". Returns True after saving and opening; on an exception returns
    ''' False and saves nothing.
    ''' </summary>
    Private Function Generate4_6_Excel_Sales_FreeItem(ByVal _StringBranchCode As String, ByVal _StringSalesNo As String, ByVal _Year As String, ByVal _choice As String, ByVal _HeaderPrint As String) As Boolean
        Dim MyDS As New DataSet
        Dim MyDS_Branch As New DataSet
        Dim MyDS_Salesman As New DataSet
        Dim _TotalRow As Integer, _TotalColumn As Integer = 0
        ' These working variables live at function scope and are shared by the Total section and
        ' the salesman section. Row is reset to 0 at the start of each sheet.
        Dim SalesmanName_ForDistributor As String = ""
        Dim FreeProduct_ItemCode As String
        Dim CS_PC As Double
        Dim CS As Double
        Dim PC As Double
        Dim UnitFactor As Double
        Dim Row, Column As Integer
        Row = 0
        Column = 0
        Try
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
            Dim _ExcelFile As New ExcelFile
            _ExcelFile.GroupMethodsAffectedCellsLimit = 200000
            _ExcelFile.DefaultFontName = "Tahoma"
            _ExcelFile.DefaultFontSize = 400

            Dim _Bold_BorderFull As New CellStyle()
            _Bold_BorderFull.Font.Weight = ExcelFont.BoldWeight
            _Bold_BorderFull.HorizontalAlignment = HorizontalAlignmentStyle.Center
            _Bold_BorderFull.VerticalAlignment = VerticalAlignmentStyle.Center
            _Bold_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            Dim _Bold_90deg_BorderFull As New CellStyle()
            _Bold_90deg_BorderFull.Font.Weight = ExcelFont.BoldWeight
            _Bold_90deg_BorderFull.HorizontalAlignment = HorizontalAlignmentStyle.Center
            _Bold_90deg_BorderFull.VerticalAlignment = VerticalAlignmentStyle.Center
            _Bold_90deg_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)
            _Bold_90deg_BorderFull.Rotation = 90

            Dim _NOBold_BorderFull As New CellStyle()
            _NOBold_BorderFull.Font.Weight = ExcelFont.NormalWeight
            _NOBold_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            Dim _NOBold_Center_BorderFull As New CellStyle()
            _NOBold_Center_BorderFull.Font.Weight = ExcelFont.NormalWeight
            _NOBold_Center_BorderFull.HorizontalAlignment = HorizontalAlignmentStyle.Center
            _NOBold_Center_BorderFull.VerticalAlignment = VerticalAlignmentStyle.Center
            _NOBold_Center_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            Dim _NOBold_Number_BorderFull As New CellStyle()
            _NOBold_Number_BorderFull.Font.Weight = ExcelFont.NormalWeight
            _NOBold_Number_BorderFull.NumberFormat = "#,##0"
            _NOBold_Number_BorderFull.VerticalAlignment = VerticalAlignmentStyle.Center
            _NOBold_Number_BorderFull.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            Dim _NOBold_Number As New CellStyle()
            _NOBold_Number.Font.Weight = ExcelFont.NormalWeight
            _NOBold_Number.NumberFormat = "#,##0"
            _NOBold_Number.VerticalAlignment = VerticalAlignmentStyle.Center
            _NOBold_Number.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            Dim _Total_Number As New CellStyle()
            _Total_Number.Font.Weight = ExcelFont.BoldWeight
            _Total_Number.NumberFormat = "#,##0"
            _Total_Number.VerticalAlignment = VerticalAlignmentStyle.Center
            _Total_Number.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)


            'Free
            SalesObj.RPT_GetFreeItem_byBranchIN(_StringBranchCode, _Year, MyDS)
            ' The whole comma list goes to the query unsplit, quotes included. The "Total" sheet
            ' exists only if that query returns FreeProduct rows.
            If MyDS.Tables("FreeProduct").Rows.Count > 0 Then
                Dim ItemCode As String, ItemDesc As String
                Dim StandardPrice_CS, StandardPrice_PC, UnitPriceMin, UnitPriceMax As Double
                Dim MyList As New Collection(Of Month_CS_PC)
                Dim MySheet As ExcelWorksheet
                MySheet = _ExcelFile.Worksheets.Add("Total")
                MySheet.PrintOptions.Portrait = False
                Row = 0
                Column = 0
                MySheet.Cells(0, Column).Value = xpcReportName.Text
                MySheet.Cells(1, Column).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(DateAndTime.Now, ":")
                MySheet.Cells(2, Column).Value = " Year : " & _Year
                ' Shows the raw branch list as passed, quotes and commas included.
                MySheet.Cells(3, Column).Value = " Company : " & CompanyName & "       Branch : " & _StringBranchCode
                Dim MyCellStyle As New CellStyle
                MyCellStyle.Font.Weight = ExcelFont.BoldWeight
                MyCellStyle.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)
                MySheet.Cells(0, Column).Style = MyCellStyle

                Row = 5
                Column = 0
                MySheet.Cells(Row, 0).Value = "Free Product"
                ' Column 1 holds the large/small unit price pair instead of the blank column used
                ' in the branch report.
                MySheet.Cells(Row, 1).Value = "Standard Price"
                Dim j As Integer
                For j = 1 To 12
                    MySheet.Cells(Row, 1 + j).Value = DateAndTime.MonthName(j, False)
                    Dim MyMonthStr As New Month_CS_PC
                    MyMonthStr.CS = 0
                    MyMonthStr.PC = 0
                    ' Total_PC accumulates the net quantity before splitting, for the second total
                    ' row.
                    MyMonthStr.Total_PC = 0
                    MyList.Add(MyMonthStr)
                Next
                MySheet.Cells.GetSubrangeRelative(Row, 0, 14, 1).Style = _Bold_BorderFull

                pgbWork.Maximum = MyDS.Tables("FreeProduct").Rows.Count
                pgbWork.Value = 0
                lblWork.Text = " Please wait..."
                lblWork.Visible = True
                For Each row_FreeProduct As DataRow In MyDS.Tables("FreeProduct").Rows
                    ItemCode = CV.String(row_FreeProduct("ItemCode")) : ItemDesc = CV.String(row_FreeProduct("ItemDesc"))
                    ' UnitFactorMax drives the split, and UnitPriceMax / UnitPriceMin give the two
                    ' standard prices.
                    UnitFactor = CV.Double(row_FreeProduct("UnitFactorMax"))
                    StandardPrice_CS = CV.Double(row_FreeProduct("UnitPriceMax")) : StandardPrice_PC = CV.Double(row_FreeProduct("UnitPriceMin"))

                    Row = Row + 1
                    MySheet.Cells(Row, 0).Value = ItemCode & ":" & ItemDesc
                    ' Prices become text with two decimals, e.g. 1234.5 gives "1,234.50", so the
                    ' cell style's number format does not touch them.
                    MySheet.Cells(Row, 1).Value = StandardPrice_CS.ToString("#,##0.00") & " / " & StandardPrice_PC.ToString("#,##0.00")
                    For j = 1 To 12
                        ' Only the type code, month, year and item code are passed. No branch
                        ' value reaches this call.
                        CS_PC = SalesObj.RPT_GetFreeItem_byItemCode("3", Format(j, "00"), _Year, ItemCode)
                        ' With the box unchecked, the type "4" quantity is subtracted. For
                        ' example, 30 minus 6 sends 24 to Split_ByFactor. If type "4" is larger,
                        ' the value going in is negative.
                        If chbExcludingCN.Checked = False Then
                            CS_PC -= SalesObj.RPT_GetFreeItem_byItemCode("4", Format(j, "00"), _Year, ItemCode)
                        End If

                        Split_ByFactor(CS_PC, UnitFactor, CS, PC)
                        If CS = 0 And PC = 0 Then

                        Else
                            MySheet.Cells(Row, 1 + j).Value = CS.ToString & " / " & PC.ToString
                        End If
                        Dim MyMonthStr As Month_CS_PC
                        MyMonthStr = MyList.Item(j - 1)
                        MyMonthStr.CS = MyMonthStr.CS + CS
                        MyMonthStr.PC = MyMonthStr.PC + PC
                        ' Adds the unsplit net quantity. Items netting 27 and 10 in a month give
                        ' 37 in the smallest-unit row.
                        MyMonthStr.Total_PC = MyMonthStr.Total_PC + CS_PC
                        MyList.Item(j - 1) = MyMonthStr
                    Next
                    MySheet.Cells.GetSubrangeRelative(Row, 1, 13, 1).Style = _NOBold_Number
                    pgbWork.Value = pgbWork.Value + 1
                    Application.DoEvents()
                Next
                ' The first total row sums the split pairs separately, like the branch report. The
                ' row after it sums the unsplit quantities.
                Row = Row + 1
                MySheet.Cells(Row, 0).Value = "Total(Default Unit/Smallest Unit) : "
                For j = 1 To MyList.Count
                    Dim MyMonthStr As Month_CS_PC
                    MyMonthStr = MyList.Item(j - 1)
                    MySheet.Cells(Row, 1 + j).Value = MyMonthStr.CS.ToString & " / " & MyMonthStr.PC.ToString
                Next
                MySheet.Cells.GetSubrangeRelative(Row, 0, 14, 1).Style = _Total_Number
                Row = Row + 1
                MySheet.Cells(Row, 0).Value = "Total(Smallest Unit) : "
                For j = 1 To MyList.Count
                    Dim MyMonthStr As Month_CS_PC
                    MyMonthStr = MyList.Item(j - 1)
                    ' These are numeric values, so the "#,##0" format applies, e.g. 1234 shows as
                    ' "1,234".
                    MySheet.Cells(Row, 1 + j).Value = MyMonthStr.Total_PC
                Next
                MySheet.Cells.GetSubrangeRelative(Row, 0, 14, 1).Style = _Total_Number
                MySheet.Columns(0).Width = 10000
            End If
            'Free END


            'ProductFree_bySales
            Dim _STRING_Branch As String
            ' Splitting here gives one pass per branch entry. Each entry keeps its quotes for the
            ' query.
            Dim arrBranchCode_assign() As String = _StringBranchCode.Split(CChar(","))
            For Each _STRING_Branch In arrBranchCode_assign

                ' The branch is passed with its quotes intact. They are stripped only for the
                ' header text further down.
                SalesObj.RPT_Select_Sales_BySalesNo_FillterBranch(MyDS, _STRING_Branch, _StringSalesNo)
                ' One sheet per row of the Sales table. The ProductFree table read below is filled
                ' into this same MyDS under a different table name.
                For Each row_Salesman As DataRow In MyDS.Tables("Sales").Rows
                    ' A fresh list per salesman, so each sheet's totals cover only that salesman.
                    Dim MyList As New Collection(Of Month_CS_PC)
                    SalesmanName_ForDistributor = CV.String(row_Salesman("SalesNo"))
                    Dim SalesmanName As String = CV.String(row_Salesman("SalesName"))
                    Dim MySheet As ExcelWorksheet
                    ' The sheet is named by SalesNo. The header line below prints that same
                    ' SalesNo rather than SalesName.
                    MySheet = _ExcelFile.Worksheets.Add(SalesmanName_ForDistributor)
                    MySheet.PrintOptions.Portrait = False
                    Row = 0
                    Column = 0
                    MySheet.Cells(0, Column).Value = xpcReportName.Text
                    MySheet.Cells(1, Column).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(DateAndTime.Now, ":")
                    MySheet.Cells(2, Column).Value = " Year : " & _Year
                    MySheet.Cells(3, Column).Value = " Company : " & CompanyName & "       Branch : " & _STRING_Branch.Replace("'", "") & " " & BranchObj.GetBranchName(_STRING_Branch.Replace("'", ""))
                    MySheet.Cells(4, Column).Value = " Salesman : " & SalesmanName_ForDistributor
                    Dim MyCellStyle As New CellStyle
                    MyCellStyle.Font.Weight = ExcelFont.BoldWeight
                    MyCellStyle.Borders.SetBorders(MultipleBorders.Outside Or MultipleBorders.Left Or MultipleBorders.Right Or MultipleBorders.Top Or MultipleBorders.Bottom, Color.Black, LineStyle.Thin)
                    MySheet.Cells(0, Column).Style = MyCellStyle
                    Row = 5
                    Column = 0
                    MySheet.Cells(Row, 0).Value = "Free Product"
                    MySheet.Cells(Row, 1).Value = "Standard Price"
                    Dim j As Integer
                    For j = 1 To 12
                        MySheet.Cells(Row, 1 + j).Value = DateAndTime.MonthName(j, False)
                        Dim MyMonthStr As New Month_CS_PC
                        MyMonthStr.CS = 0
                        MyMonthStr.PC = 0
                        MyMonthStr.Total_PC = 0
                        MyList.Add(MyMonthStr)
                    Next
                    MySheet.Cells.GetSubrangeRelative(Row, 0, 14, 1).Style = _Bold_BorderFull

                    ' The sheet and its two total rows are written even when this returns no
                    ' ProductFree rows. In that case the totals show "0 / 0" and 0 for every
                    ' month.
                    SalesObj.RPT_GetFreeItem_bySales(SalesmanName_ForDistributor, _Year, MyDS)


                    ' The progress bar is reset for each salesman and counts that salesman's
                    ' items.
                    pgbWork.Maximum = MyDS.Tables("ProductFree").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True
                    For Each row_FreeProduct As DataRow In MyDS.Tables("ProductFree").Rows
                        Row = Row + 1
                        Dim ItemCode As String = CV.String(row_FreeProduct("ItemCode"))
                        ' UnitFactor is a function-level variable. Each item row overwrites it
                        ' before the month loop uses it.
                        UnitFactor = CV.Double(row_FreeProduct("UnitFactorMax"))
                        Dim StandardPrice_CS As Double = CV.Double(row_FreeProduct("UnitPriceMax")), StandardPrice_PC As Double = CV.Double(row_FreeProduct("UnitPriceMin"))
                        MySheet.Cells(Row, 0).Value = CV.String(row_FreeProduct("ItemCode")) & ":" & CV.String(row_FreeProduct("ItemDesc"))
                        MySheet.Cells(Row, 1).Value = StandardPrice_CS.ToString("#,##0.00") & " / " & StandardPrice_PC.ToString("#,##0.00")
                        For j = 1 To 12
                            ' Same netting as the Total sheet, with the quantity filtered by
                            ' SalesNo as well.
                            CS_PC = SalesObj.RPT_GetFreeItem_bySalesNo_byItemCode(SalesmanName_ForDistributor, "3", Format(j, "00"), _Year, ItemCode)
                            If chbExcludingCN.Checked = False Then
                                CS_PC -= SalesObj.RPT_GetFreeItem_bySalesNo_byItemCode(SalesmanName_ForDistributor, "4", Format(j, "00"), _Year, ItemCode)
                            End If

                            Split_ByFactor(CS_PC, UnitFactor, CS, PC)
                            If CS = 0 And PC = 0 Then

                            Else
                                MySheet.Cells(Row, 1 + j).Value = CS.ToString & " / " & PC.ToString
                            End If
                            Dim MyMonthStr As Month_CS_PC
                            MyMonthStr = MyList.Item(j - 1)
                            MyMonthStr.CS = MyMonthStr.CS + CS
                            MyMonthStr.PC = MyMonthStr.PC + PC
                            MyMonthStr.Total_PC = MyMonthStr.Total_PC + CS_PC
                            MyList.Item(j - 1) = MyMonthStr
                            ' DoEvents also runs after every month query here, not only after each
                            ' item.
                            Application.DoEvents()
                        Next
                        ' Item rows on salesman sheets get no month-column style, unlike the Total
                        ' sheet.
                        pgbWork.Value = pgbWork.Value + 1
                        Application.DoEvents()
                    Next
                    Row = Row + 1
                    MySheet.Cells(Row, 0).Value = "Total(Default Unit/Smallest Unit) : "
                    For j = 1 To MyList.Count
                        Dim MyMonthStr As Month_CS_PC
                        MyMonthStr = MyList.Item(j - 1)
                        MySheet.Cells(Row, 1 + j).Value = MyMonthStr.CS.ToString & " / " & MyMonthStr.PC.ToString
                    Next
                    MySheet.Cells.GetSubrangeRelative(Row, 0, 14, 1).Style = _Total_Number
                    Row = Row + 1
                    MySheet.Cells(Row, 0).Value = "Total(Smallest Unit) : "
                    For j = 1 To MyList.Count
                        Dim MyMonthStr As Month_CS_PC
                        MyMonthStr = MyList.Item(j - 1)
                        MySheet.Cells(Row, 1 + j).Value = MyMonthStr.Total_PC
                    Next
                    MySheet.Cells.GetSubrangeRelative(Row, 0, 14, 1).Style = _Total_Number
                    ' Each salesman sheet gets the same wide first column as the Total sheet.
                    MySheet.Columns(0).Width = 10000
                Next
            Next


            If Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                Call System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If
            ' A yyyyMMdd-HHmmss stamp from the local clock is added. Repeated runs therefore
            ' create separate files unless two runs land in the same second.
            Dim _FileRealName As String = Application.StartupPath & "\REPORT_EXCEL\" & xpcReportName.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
            _ExcelFile.SaveXlsx(_FileRealName)

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            System.Diagnostics.Process.Start(_FileRealName)
            Return True
        Catch ex As Exception
            ' Same failure path as the branch report: return False, clear ChooseRpt_Excel, and
            ' show the exception message.
            Generate4_6_Excel_Sales_FreeItem = False
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
