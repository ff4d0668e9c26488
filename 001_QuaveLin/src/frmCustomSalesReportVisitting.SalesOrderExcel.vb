' Builds yearly sales reports as Excel workbooks with GemBox.Spreadsheet, and handles the lookup
' buttons that pick the branch and the staff levels below it for the report filter. Each Generate
' method follows the same path. It splits the comma-separated branch list and asks SalesObj to
' fill the "Sales" table of a DataSet with the matching sales numbers. It then queries per sales
' number and month, writes the cells, saves a timestamped .xlsx under the application folder and
' opens it. The form's progress bar, label, report name and product selection are shared by all of
' them. On any exception the report is abandoned, with ChooseRpt_Excel cleared. The lookup
' handlers cascade, so that choosing a higher level resets every level below it to sALL and
' reloads those lists from the top down.
Imports System.Data.SqlClient
Imports System.Math

Imports Newtonsoft
Imports Newtonsoft.Json

Imports GemBox.Spreadsheet
Imports System.IO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Partial Public Class frmCustomSalesReportVisitting
    Inherits System.Windows.Forms.Form

#Region "--Sales Visited By Customer--"


#End Region

#Region "Sales Stock"

#End Region
#Region "Generate_Excel_Sales_Visited_Customer"
    ''' <summary>
    ''' Writes one sheet per sales number that has rows in "Sales_Customer" for the chosen year and
    ''' product (lbItem.Tag). Each sheet has a month grid of customer counts with the customer list
    ''' under each month. Returns False and saves nothing when no sales number yields a sheet.
    ''' </summary>
    Private Function Generate7_Excel_SalesOrder_Customer(ByVal _StringBranchCode As String, ByVal _StringSalesNo As String, ByVal _Year As String, ByVal _choice As String, ByVal _HeaderPrint As String) As [Boolean]
        Dim _Return As Boolean
        Dim _Ds As New DataSet
        Dim cellDetail_Start As Integer = 0
        Dim iRow As Integer = 0
        Dim iCol As Integer = 0
        Try
            SpreadsheetInfo.SetLicense("YOUR-LICENSE-KEY")
            Dim ef As New ExcelFile
            ' Raises the cap on cells a single range operation may touch, since styles below are
            ' set on whole subranges at once.
            ef.GroupMethodsAffectedCellsLimit = 200000
            ef.DefaultFontName = "Tahoma"
            ef.DefaultFontSize = 400

            ' Bold, centred, fully bordered style used for the column header row and the
            ' sales-number/Total row of each sheet.
            Dim XtraStyleXSBold As New CellStyle
            XtraStyleXSBold.Font.Weight = ExcelFont.BoldWeight
            XtraStyleXSBold.HorizontalAlignment = HorizontalAlignmentStyle.Center
            XtraStyleXSBold.VerticalAlignment = VerticalAlignmentStyle.Center

            XtraStyleXSBold.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)

            Dim XtraStyleLabel As New CellStyle
            XtraStyleLabel.Font.Weight = ExcelFont.BoldWeight
            XtraStyleLabel.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleLabel.Borders.SetBorders(MultipleBorders.Empty, _
                       Color.Black, _
                       LineStyle.Thin)
            XtraStyleLabel.Rotation = 90

            Dim XtraStyleNoBorderXSNor As New CellStyle
            XtraStyleNoBorderXSNor.Font.Weight = ExcelFont.NormalWeight
            XtraStyleNoBorderXSNor.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)


            Dim XtraStyleXSNormalCenter As New CellStyle
            XtraStyleXSNormalCenter.Font.Weight = ExcelFont.NormalWeight
            XtraStyleXSNormalCenter.HorizontalAlignment = HorizontalAlignmentStyle.Center
            XtraStyleXSNormalCenter.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleXSNormalCenter.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)


            Dim XtraStyleXSNormalCurrency As New CellStyle
            XtraStyleXSNormalCurrency.Font.Weight = ExcelFont.NormalWeight
            XtraStyleXSNormalCurrency.NumberFormat = "#,##0.00"
            XtraStyleXSNormalCurrency.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleXSNormalCurrency.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)


            ' Counts sheets created across all branches; it stays 0 only if every sales number
            ' lacked "Sales_Customer" rows, which drives the "No data" exit below.
            Dim RowNo As Integer = 0
            Dim SalesNo As String
            ' Branch codes arrive comma-separated; each piece may carry single quotes, which are
            ' stripped only where the code is shown or looked up by name, while the raw piece is
            ' passed to the query.
            Dim ArrBranch() As String = _StringBranchCode.Split(","c)
            For Each _BranchCode As String In ArrBranch

                ' Refills the "Sales" table of the shared DataSet for this branch; the later
                ' per-sales-number calls fill other tables ("Sales_Customer", "Customer") in the
                ' same DataSet, so the "Sales" rows being enumerated stay in place.
                Call SalesObj.RPT_Select_Sales_BySalesNo_FillterBranch(_Ds, _BranchCode, _StringSalesNo)
                If _Ds.Tables("Sales").Rows.Count > 0 Then

                    ' The progress bar is rescaled per branch, so it restarts at 0 for each branch
                    ' and counts that branch's sales numbers.
                    pgbWork.Maximum = _Ds.Tables("Sales").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True
                    For Each drData As DataRow In _Ds.Tables("Sales").Rows

                        SalesNo = CV.String(drData("SalesNo"))
                        ' Loads "Sales_Customer" for this sales number, year and product; an empty
                        ' result means the sales number gets no sheet at all.
                        Call SalesObj.RPT_GetSalesWork_Day_byTakingOrder(SalesNo, _Year, CStr(lbItem.Tag), _Ds)
                        If _Ds.Tables("Sales_Customer").Rows.Count > 0 Then
                            ' Sheet name is the sales number itself, so each qualifying sales
                            ' number becomes its own tab.
                            Dim ws As ExcelWorksheet = ef.Worksheets.Add(SalesNo)
                            ws.PrintOptions.Portrait = False

                            ' Counted only after a sheet is actually added.
                            RowNo = RowNo + 1

                            cellDetail_Start = 0
                            iCol = 0
                            iRow = cellDetail_Start
                            ' Rows 0 to 4 hold the title block: report name, print time, year,
                            ' company/branch and product; the grid starts at row 5.
                            ws.Cells(0, iCol).Value = xpcReportName.Text
                            ws.Cells(1, iCol).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")

                            ws.Cells(2, iCol).Value = " Year : " & _Year
                            ' The branch code is shown without quotes, followed by the name looked
                            ' up from the same unquoted code.
                            ws.Cells(3, iCol).Value = " Company : " & CompanyName & "       Branch : " & _BranchCode.Replace("'", "") & " " & BranchObj.GetBranchName(_BranchCode.Replace("'", ""))
                            ws.Cells(4, iCol).Value = " Product : " & lbItem.Text

                            ' A fresh style object per sheet, applied only to the title cell in
                            ' row 0.
                            Dim XtraStyle As New CellStyle
                            XtraStyle.Font.Weight = ExcelFont.BoldWeight
                            XtraStyle.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                                       Color.Black, _
                                       LineStyle.Thin)
                            ws.Cells(0, iCol).Style = XtraStyle

                            ' Header row 5: column 0 is "Sales No", column 1 "Customer", and month
                            ' i goes in column 1 + i, so January is column 2 and December column
                            ' 13.
                            cellDetail_Start = 5
                            iCol = 0
                            ws.Cells(cellDetail_Start, 0).Value = "Sales No"
                            ws.Cells(cellDetail_Start, 1).Value = "Customer"
                            For i As Integer = 1 To 12
                                ws.Cells(cellDetail_Start, 1 + i).Value = MonthName(i)
                            Next
                            ' Width 14 and height 1 cover columns 0 to 13 of this one row, i.e.
                            ' the two labels plus twelve months.
                            ws.Cells.GetSubrangeRelative(cellDetail_Start, 0, 14, 1).Style = XtraStyleXSBold

                            ' Row 6 carries the sales number and the "Total" label; the month
                            ' columns of this row receive the customer counts.
                            cellDetail_Start = cellDetail_Start + 1
                            ws.Cells(cellDetail_Start, 0).Value = SalesNo
                            ws.Cells(cellDetail_Start, 1).Value = "Total"
                            ws.Cells.GetSubrangeRelative(cellDetail_Start, 0, 14, 1).Style = XtraStyleXSBold
                            ' iRow keeps row 6 as the fixed anchor that each month column restarts
                            ' from.
                            iRow = cellDetail_Start


                            ' Each month fills its own column independently, so the sheet's depth
                            ' is set by the month with the most customers.
                            For x As Integer = 1 To 12

                                ' Resets to the Total row so this month's list starts just below
                                ' it rather than below the previous month's list.
                                cellDetail_Start = iRow
                                ' Month is passed as a two-digit string ("01" to "12") together
                                ' with the year and product, and the result lands in the
                                ' "Customer" table.
                                Call SalesObj.RPT_GetSalesWork_Day_InMonth_Customer_byTakingOrder(SalesNo, Format(x, "00"), _Year, CStr(lbItem.Tag), _Ds)
                                ' The Total row shows the number of customer rows returned for
                                ' that month.
                                ws.Cells(cellDetail_Start, 1 + x).Value = _Ds.Tables("Customer").Rows.Count
                                ' Lists each customer under the count as "CustNo:CustName"; e.g.
                                ' three March customers give the count 3 in row 6, column 4, and
                                ' the names in rows 7 to 9 of that column.
                                For Each drWork As DataRow In _Ds.Tables("Customer").Rows
                                    cellDetail_Start = cellDetail_Start + 1
                                    ws.Cells(cellDetail_Start, 1 + x).Value = CV.String(drWork("CustNo")) & ":" & CV.String(drWork("CustName"))
                                Next
                            Next
                            ' Lets the form repaint after a sheet is complete, since the whole
                            ' report runs on the UI thread.
                            Application.DoEvents()
                        End If
                        ' Advances once per sales number, whether or not it produced a sheet, so
                        ' the bar reaches its maximum for each branch.
                        pgbWork.Value = pgbWork.Value + 1
                        Application.DoEvents()
                    Next
                End If
            Next
            ' Stops before creating the folder or file when nothing qualified.
            If RowNo = 0 Then
                MessageBox.Show("No data.", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return False
            End If

            ' The output folder is created on first use beside the executable.
            If Not Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' File name is the report name plus a yyyyMMdd-HHmmss stamp, so repeated runs write
            ' separate files instead of overwriting.
            Dim sFile As String = Application.StartupPath & "\REPORT_EXCEL\" & xpcReportName.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
            ef.SaveXlsx(sFile)
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' Opens the saved workbook with whatever application the system associates with .xlsx.
            System.Diagnostics.Process.Start(sFile)
            Return True
        Catch ex As Exception
            ' Failure path: the function result and the form-level ChooseRpt_Excel flag are both
            ' set to False before the error text is shown.
            Generate7_Excel_SalesOrder_Customer = False
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Visited_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Reached only after the Catch block, since both success and no-data paths return from
        ' inside the Try.
        Generate7_Excel_SalesOrder_Customer = _Return
    End Function

#End Region
#Region "Generate_Excel_Sales_Stock"
    ''' <summary>
    ''' Writes one sheet per branch, with a row per sales number holding net sales (sales minus
    ''' refunds) for each month of the year and a SUM total row at the bottom. The title notes that
    ''' credit notes are included.
    ''' </summary>
    Private Function Generate8_Excel_Sales_Order(ByVal _StringBranchCode As String, ByVal _StringSalesNo As String, ByVal _Year As String, ByVal _choice As String, ByVal _HeaderPrint As String) As [Boolean]
        Dim _Ds As New DataSet, _DsFooter As New DataSet, _DsHeader As New DataSet
        Dim cellDetail_Start As Integer = 0
        Dim iRow As Integer = 0
        Dim iCol As Integer = 0
        Try
            SpreadsheetInfo.SetLicense("YOUR-LICENSE-KEY")
            Dim ef As New ExcelFile
            ef.GroupMethodsAffectedCellsLimit = 200000
            ef.DefaultFontName = "Tahoma"
            ef.DefaultFontSize = 400

            Dim XtraStyleXSBold As New CellStyle
            XtraStyleXSBold.Font.Weight = ExcelFont.BoldWeight
            XtraStyleXSBold.HorizontalAlignment = HorizontalAlignmentStyle.Center
            XtraStyleXSBold.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleXSBold.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)

            Dim XtraStyleLabel As New CellStyle
            XtraStyleLabel.Font.Weight = ExcelFont.BoldWeight
            XtraStyleLabel.HorizontalAlignment = HorizontalAlignmentStyle.Center
            XtraStyleLabel.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleLabel.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)
            XtraStyleLabel.Rotation = 90

            Dim XtraStyleNoBorderXSNor As New CellStyle
            XtraStyleNoBorderXSNor.Font.Weight = ExcelFont.NormalWeight
            XtraStyleNoBorderXSNor.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)

            Dim XtraStyleXSNormalCurrency_Tital As New CellStyle
            XtraStyleXSNormalCurrency_Tital.Font.Weight = ExcelFont.BoldWeight
            XtraStyleXSNormalCurrency_Tital.NumberFormat = "#,##0.00"
            XtraStyleXSNormalCurrency_Tital.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleXSNormalCurrency_Tital.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)

            Dim XtraStyleXSNormalCurrency As New CellStyle
            XtraStyleXSNormalCurrency.Font.Weight = ExcelFont.NormalWeight
            XtraStyleXSNormalCurrency.NumberFormat = "#,##0.00"
            XtraStyleXSNormalCurrency.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleXSNormalCurrency.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)

            ' The same branch splitting as the other reports, but here each branch with sales
            ' numbers produces a single sheet.
            Dim ArrBranch() As String = _StringBranchCode.Split(","c)
            For Each _BranchCode As String In ArrBranch
                Call SalesObj.RPT_Select_Sales_BySalesNo_FillterBranch(_Ds, _BranchCode, _StringSalesNo)
                If _Ds.Tables("Sales").Rows.Count > 0 Then
                    ' The branch name is looked up from the unquoted code and used as the sheet
                    ' name.
                    Dim BranchName As String = BranchObj.GetBranchName(_BranchCode.Replace("'", ""))

                    Dim ws As ExcelWorksheet = ef.Worksheets.Add(BranchName)
                    ws.PrintOptions.Portrait = False

                    Dim cellHeader_Start As Integer = 0
                    iCol = 0
                    iRow = cellHeader_Start

                    ' Title block occupies rows 0 to 3; there is no product line in this report.
                    ws.Cells(0, iCol).Value = xpcReportName.Text & "  [Including Credit Note] "
                    ws.Cells(1, iCol).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")
                    ws.Cells(2, iCol).Value = " Year : " & _Year
                    ws.Cells(3, iCol).Value = " Company : " & CompanyName & "       Branch : " & _BranchCode.Replace("'", "") & " " & BranchObj.GetBranchName(_BranchCode.Replace("'", ""))


                    Dim XtraStyle As New CellStyle
                    XtraStyle.Font.Weight = ExcelFont.BoldWeight
                    XtraStyle.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                               Color.Black, _
                               LineStyle.Thin)
                    ws.Cells(0, iCol).Style = XtraStyle

                    ' Header row 5 holds "Sales No" in column 0 and months in columns 1 to 12, one
                    ' column left of the customer reports because there is no Customer column.
                    cellHeader_Start = 5
                    iRow = cellHeader_Start
                    iCol = 0

                    ws.Cells(iRow, 0).Value = "Sales No"
                    For i As Integer = 1 To 12
                        ws.Cells(iRow, i).Value = MonthName(i)
                    Next

                    ' Width 13 covers columns 0 to 12: the label plus twelve months.
                    ws.Cells.GetSubrangeRelative(iRow, 0, 13, 1).Style = XtraStyleXSBold

                    ' Progress counts the sales numbers of the current branch.
                    pgbWork.Maximum = _Ds.Tables("Sales").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True
                    Dim SalesNo As String
                    ' Each sales number takes the next row down, starting at row 6.
                    For Each drData As DataRow In _Ds.Tables("Sales").Rows
                        SalesNo = CV.String(drData("SalesNo"))
                        iRow = iRow + 1
                        ws.Cells(iRow, 0).Value = SalesNo
                        Dim SalesValue As Double
                        Dim RefundValue As Double
                        For x As Integer = 1 To 12
                            ' Two lookups per month per sales number, so a branch with n sales
                            ' numbers makes 24n calls.
                            SalesValue = SalesObj.RPT_GetSalesAmount_byMonth(SalesNo, Format(x, "00"), _Year)
                            RefundValue = SalesObj.RPT_GetRefundAmount_byMonth(SalesNo, Format(x, "00"), _Year)
                            ' Net value written as a number; e.g. 1500 in sales and 200 in refunds
                            ' give 1300, shown as "1,300.00" by the currency style.
                            Dim NetSales As Double = SalesValue - RefundValue
                            ws.Cells(iRow, x).Value = NetSales
                        Next
                        ' Styles the whole row of this sales number, applying the "#,##0.00"
                        ' format to the twelve month values.
                        ws.Cells.GetSubrangeRelative(iRow, 0, 13, 1).Style = XtraStyleXSNormalCurrency

                        pgbWork.Value = pgbWork.Value + 1
                        Application.DoEvents()
                    Next

                    ' The total row goes directly under the last sales-number row.
                    iRow = iRow + 1

                    ws.Cells(iRow, 0).Value = "Total : "
                    For x As Integer = 1 To 12
                        ' Sums rows cellHeader_Start + 1 through iRow - 1 of column x. With three
                        ' sales numbers in rows 6 to 8 and the total in row 9, column 1 gets
                        ' =SUM(B7:B9) in Excel's one-based notation.
                        ws.Cells(iRow, x).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(1 + cellHeader_Start, x, iRow - 1, x).ToString & ")"

                    Next

                    ' Bold variant of the currency style marks the total row.
                    ws.Cells.GetSubrangeRelative(iRow, 0, 13, 1).Style = XtraStyleXSNormalCurrency_Tital
                    ' Sets a common width on columns 0 to 13 of the branch sheet.
                    For x As Integer = 0 To 13
                        ws.Columns(x).Width = 4000
                    Next
                End If
            Next

            If Not Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            Dim sFile As String = Application.StartupPath & "\REPORT_EXCEL\" & xpcReportName.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
            ef.SaveXlsx(sFile)
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            System.Diagnostics.Process.Start(sFile)
            ' Returns True even when no branch had sales numbers; there is no no-data check in
            ' this method.
            Return True
        Catch ex As Exception
            ' On error the function result and ChooseRpt_Excel are both cleared and the message is
            ' shown.
            Generate8_Excel_Sales_Order = False
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Generate_Excel_Sales_Visited_Customer"
    ''' <summary>
    ''' Same layout as the product-filtered customer report, but every sales number in "Sales" gets
    ''' a sheet whether or not it has customers. The per-month customer query is called without a
    ''' product argument.
    ''' </summary>
    Private Function Generate3_Excel_Sales_TakeOrder_Customer(ByVal _StringBranchCode As String, ByVal _StringSalesNo As String, ByVal _Year As String, ByVal _choice As String, ByVal _HeaderPrint As String) As [Boolean]
        Dim _Ds As New DataSet
        Dim cellDetail_Start As Integer = 0
        Dim iRow As Integer = 0
        Dim iCol As Integer = 0
        Try
            SpreadsheetInfo.SetLicense("YOUR-LICENSE-KEY")
            Dim ef As New ExcelFile
            ef.GroupMethodsAffectedCellsLimit = 200000
            ef.DefaultFontName = "Tahoma"
            ef.DefaultFontSize = 400

            Dim XtraStyleXSBold As New CellStyle
            XtraStyleXSBold.Font.Weight = ExcelFont.BoldWeight
            XtraStyleXSBold.HorizontalAlignment = HorizontalAlignmentStyle.Center
            XtraStyleXSBold.VerticalAlignment = VerticalAlignmentStyle.Center

            XtraStyleXSBold.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)

            Dim XtraStyleLabel As New CellStyle
            XtraStyleLabel.Font.Weight = ExcelFont.BoldWeight
            XtraStyleLabel.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleLabel.Borders.SetBorders(MultipleBorders.Empty, _
                       Color.Black, _
                       LineStyle.Thin)
            XtraStyleLabel.Rotation = 90

            Dim XtraStyleNoBorderXSNor As New CellStyle
            XtraStyleNoBorderXSNor.Font.Weight = ExcelFont.NormalWeight
            XtraStyleNoBorderXSNor.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)

            Dim XtraStyleXSNormalCenter As New CellStyle
            XtraStyleXSNormalCenter.Font.Weight = ExcelFont.NormalWeight
            XtraStyleXSNormalCenter.HorizontalAlignment = HorizontalAlignmentStyle.Center
            XtraStyleXSNormalCenter.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleXSNormalCenter.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)

            Dim XtraStyleXSNormalCurrency As New CellStyle
            XtraStyleXSNormalCurrency.Font.Weight = ExcelFont.NormalWeight
            XtraStyleXSNormalCurrency.NumberFormat = "#,##0.00"
            XtraStyleXSNormalCurrency.VerticalAlignment = VerticalAlignmentStyle.Center
            XtraStyleXSNormalCurrency.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                       Color.Black, _
                       LineStyle.Thin)
            Dim SalesNo As String
            Dim ArrBranch() As String = _StringBranchCode.Split(","c)
            For Each _BranchCode As String In ArrBranch

                ' The raw branch piece, quotes included, goes to the query.
                Call SalesObj.RPT_Select_Sales_BySalesNo_FillterBranch(_Ds, _BranchCode, _StringSalesNo)
                If _Ds.Tables("Sales").Rows.Count > 0 Then

                    pgbWork.Maximum = _Ds.Tables("Sales").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True
                    ' No pre-check on customer rows: a sheet is added for each sales number, so
                    ' months with no customers simply show 0.
                    For Each drData As DataRow In _Ds.Tables("Sales").Rows

                        SalesNo = CV.String(drData("SalesNo"))
                        ' One worksheet per sales number, named by it.
                        Dim ws As ExcelWorksheet = ef.Worksheets.Add(SalesNo)
                        ws.PrintOptions.Portrait = False

                        cellDetail_Start = 0
                        iCol = 0
                        iRow = cellDetail_Start
                        ws.Cells(0, iCol).Value = xpcReportName.Text
                        ws.Cells(1, iCol).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now, ":")

                        ws.Cells(2, iCol).Value = " Year : " & _Year
                        ws.Cells(3, iCol).Value = " Company : " & CompanyName & "       Branch : " & _BranchCode.Replace("'", "") & " " & BranchObj.GetBranchName(_BranchCode.Replace("'", ""))


                        Dim XtraStyle As New CellStyle
                        XtraStyle.Font.Weight = ExcelFont.BoldWeight
                        XtraStyle.Borders.SetBorders(MultipleBorders.Left Or MultipleBorders.Top Or MultipleBorders.Right Or MultipleBorders.Bottom, _
                                   Color.Black, _
                                   LineStyle.Thin)
                        ws.Cells(0, iCol).Style = XtraStyle

                        ' Header row 5 again: Sales No, Customer, then months in columns 2 to 13.
                        cellDetail_Start = 5
                        iCol = 0
                        ws.Cells(cellDetail_Start, 0).Value = "Sales No"
                        ws.Cells(cellDetail_Start, 1).Value = "Customer"
                        For i As Integer = 1 To 12
                            ws.Cells(cellDetail_Start, 1 + i).Value = MonthName(i)
                        Next
                        ws.Cells.GetSubrangeRelative(cellDetail_Start, 0, 14, 1).Style = XtraStyleXSBold

                        ' Row 6 is the Total row whose month cells receive counts, with customer
                        ' lists below.
                        cellDetail_Start = cellDetail_Start + 1
                        ws.Cells(cellDetail_Start, 0).Value = SalesNo
                        ws.Cells(cellDetail_Start, 1).Value = "Total"
                        ws.Cells.GetSubrangeRelative(cellDetail_Start, 0, 14, 1).Style = XtraStyleXSBold
                        iRow = cellDetail_Start


                        ' Each month column restarts from the Total row, as in the
                        ' product-filtered version.
                        For x As Integer = 1 To 12

                            cellDetail_Start = iRow
                            ' This overload takes no product, so counts cover all products for the
                            ' month.
                            Call SalesObj.RPT_GetSalesWork_Day_InMonth_Customer_byTakingOrder(SalesNo, Format(x, "00"), _Year, _Ds)
                            ws.Cells(cellDetail_Start, 1 + x).Value = _Ds.Tables("Customer").Rows.Count
                            For Each drWork As DataRow In _Ds.Tables("Customer").Rows
                                cellDetail_Start = cellDetail_Start + 1
                                ws.Cells(cellDetail_Start, 1 + x).Value = CV.String(drWork("CustNo")) & ":" & CV.String(drWork("CustName"))
                            Next
                        Next

                        ' One step per sales number of the current branch.
                        pgbWork.Value = pgbWork.Value + 1
                        Application.DoEvents()
                    Next
                End If
            Next

            If Not Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then
                Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            End If

            ' Slashes in the report name are replaced so they are not read as folder separators in
            ' the saved path.
            Dim sFile As String = Application.StartupPath & "\REPORT_EXCEL\" & xpcReportName.Text.Replace("/", "_") & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
            ef.SaveXlsx(sFile)
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            System.Diagnostics.Process.Start(sFile)
            Return True
        Catch ex As Exception
            ' Error path clears both the result and ChooseRpt_Excel.
            Generate3_Excel_Sales_TakeOrder_Customer = False
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Visited_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "btnSearchBranch"
    ''' <summary>
    ''' Opens the branch lookup and, on OK, shows the chosen branch and resets every level below it
    ''' (GM, manager, supervisor, sales) to sALL before reloading their lists.
    ''' </summary>
    Private Sub btnSearchBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchBranch.Click
        Try
            Dim frmS As New frmLookupBranch_New
            ' Blanked before the dialog so a code left from an earlier lookup is not taken as this
            ' choice.
            _BrancCode = ""
            If frmS.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Marks that a branch was picked through the lookup.
                _LP_Branch_Chk = True
                lbBranchCode.Text = _BrancCode
                ' Moves focus to the next control after the selection.
                SendKeys.Send("{TAB}")

                ' A new branch invalidates any narrower choice, so all four lower levels go back
                ' to sALL.
                lbGMgrCode.Text = sALL
                lbMgr.Text = sALL
                lbSup.Text = sALL
                lbSalesCode.Text = sALL

                ' Reloads in hierarchy order, so each list is rebuilt after the level above it has
                ' been reset.
                LoadGMShowShow()
                LoadMGRShow()
                LoadSupervisorShow()
                LoadSalesShow()

            End If
            ' The lookup form is disposed whether or not OK was pressed.
            frmS.Dispose()
            frmS.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "btnSearchGM"
    ''' <summary>
    ''' GM lookup: on OK it keeps the branch, shows the new GM code and resets manager, supervisor
    ''' and sales to sALL.
    ''' </summary>
    Private Sub btnSearchGM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchGM.Click
        Try
            Dim frmS As New frmLookupGM_New
            ' Cleared first so a stale GM code is not reused.
            _GMCode = ""
            If frmS.ShowDialog = Windows.Forms.DialogResult.OK Then
                lbGMgrCode.Text = _GMCode
                SendKeys.Send("{TAB}")

                ' Only the levels under GM are reset; the branch choice stays.
                lbMgr.Text = sALL
                lbSup.Text = sALL
                lbSalesCode.Text = sALL

                ' Reloads the manager, supervisor and sales lists, top-down.
                LoadMGRShow()
                LoadSupervisorShow()
                LoadSalesShow()

            End If
            frmS.Dispose()
            frmS.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchGM", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
#Region "btnSearchMGR"
    ''' <summary>
    ''' Manager lookup: on OK it shows the chosen manager and resets supervisor and sales beneath
    ''' it.
    ''' </summary>
    Private Sub btnSearchMGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchMGR.Click
        Try
            Dim frmS As New frmLookupMGR_New
            ' Cleared first so a stale manager code is not reused.
            _MGRCode = ""
            If frmS.ShowDialog = Windows.Forms.DialogResult.OK Then
                lbMgr.Text = _MGRCode
                SendKeys.Send("{TAB}")

                ' Levels above manager are left untouched.
                lbSup.Text = sALL
                lbSalesCode.Text = sALL

                LoadSupervisorShow()
                LoadSalesShow()

            End If
            frmS.Dispose()
            frmS.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchMGR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "btnSearchSup"
    ''' <summary>
    ''' Supervisor lookup: on OK it shows the chosen supervisor and resets only the salesperson to
    ''' sALL, then reloads that list.
    ''' </summary>
    Private Sub btnSearchSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSup.Click
        Try
            Dim frmC As New frmLookupSup_New
            ' Cleared first so a stale supervisor code is not reused.
            _SupCode = ""
            If frmC.ShowDialog = Windows.Forms.DialogResult.OK Then
                lbSup.Text = _SupCode
                SendKeys.Send("{TAB}")
                ' Salesperson is the only level below supervisor, so it is the only one reset.
                lbSalesCode.Text = sALL
                LoadSalesShow()
            End If
            frmC.Dispose()
            frmC.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnSearchSup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
