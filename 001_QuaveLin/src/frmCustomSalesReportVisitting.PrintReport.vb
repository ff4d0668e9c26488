' Builds yearly sales reports as Excel workbooks from the filters chosen on this form. A Preview
' click checks that a year is chosen, then calls Print_Report, which turns the branch and salesman
' selections into comma-separated code lists and picks one report generator from OptionSelected.
' Generate1_Excel_Sales_Working writes one worksheet per branch that has sales rows: days worked
' per salesman per month, with a formula total row. It saves the workbook under REPORT_EXCEL
' beside the executable and opens it. Print_Report leaves its lists in the form fields
' _StringBranchCode and _StringSalesNo and reuses the shared dt table.
Imports GemBox.Spreadsheet

Partial Public Class frmCustomSalesReportVisitting
    Inherits System.Windows.Forms.Form

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Generation calls Application.DoEvents while it loops, so clicks can still be handled
        ' mid-run; this check and disabling the button below keep a second click from starting
        ' another report while one is running.
        If btnPreview.Enabled = False Then Exit Sub

        If cmbYear.Text = "" Then
            MessageBox.Show("Please select year.", "Year", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Finally re-enables the button whether the report succeeded, failed or stopped early.
        btnPreview.Enabled = False
        Try
            Print_Report(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "btnPreview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            btnPreview.Enabled = True
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Runs the same report path as Preview; the True argument is not read by Print_Report.
        Call Print_Report(True)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Sets the cancel flag (only ever from False to True), gives the dialog a Cancel result
        ' and then closes the form.
        If Not _User_Cancel Then _User_Cancel = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Errors are caught here and shown in a message box, so callers do not see the exception.
    ''' </summary>
    Private Function Print_Report(ByVal iPreview As Boolean) As Boolean
        Try
            ' Either "ALL" or the Thai label for all expands to every branch from the lookup,
            ' joined as a comma list. For example, with lookup rows B01 and B02, each code goes
            ' through CSQ and a comma is added, and the last comma is cut off. Otherwise the
            ' single code in Lp_BranchCode is used.
            If lbBranchCode.Text.Trim = "ALL" Or lbBranchCode.Text.Trim = "ทั้งหมด" Then
                dt = BranchObj.Select_BranchLookup()
                _StringBranchCode = ""
                For Each mRowGrid As DataRow In dt.Rows
                    _StringBranchCode &= CSQ(CV.String(mRowGrid("BranchCode")))
                    _StringBranchCode &= ","
                Next
                ' With an empty lookup the string stays empty, so EndsWith is False and nothing is
                ' trimmed.
                If _StringBranchCode.EndsWith(",") Then _StringBranchCode = _StringBranchCode.Substring(0, _StringBranchCode.Length - 1)
            Else
                _StringBranchCode = Lp_BranchCode
            End If

            ' Same expansion for salesmen, but the list is limited to the employees that
            ' Select_EmployeeViewSales returns for Lp_SupCode.
            If lbSalesCode.Text.Trim = "ALL" Or lbSalesCode.Text.Trim = "ทั้งหมด" Then
                dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)
                _StringSalesNo = ""
                For Each mRowGrid As DataRow In dt.Rows
                    _StringSalesNo &= CSQ(CV.String(mRowGrid("EmpCode")))
                    _StringSalesNo &= ","
                Next
                If _StringSalesNo.EndsWith(",") Then _StringSalesNo = _StringSalesNo.Substring(0, _StringSalesNo.Length - 1)
            Else
                _StringSalesNo = Lp_SalesCode
            End If

            Dim mReportName As String = xpcReportName.Text.Split("."c)(0)
            ' Each case passes its own choice string and the label of its radio button as the
            ' sheet heading. Case 46 reuses choice "4" and the rdo4FreeItemByBranch label, but
            ' calls a different generator. Any other value falls through with no report.
            Select Case OptionSelected
                Case 1
                    Generate1_Excel_Sales_Working(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "1", rdo1SalesWorking.Text)
                Case 2
                    Generate2_Excel_Sales_Visited_Customer(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "2", rdo2VisitedCustomer.Text)
                Case 3
                    Generate3_Excel_Sales_TakeOrder_Customer(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "3", rdo3SalesOrderByCustByVan.Text)
                Case 4
                    Generate4_Excel_Sales_FreeItem(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "4", rdo4FreeItemByBranch.Text)
                Case 5
                    Generate5_Excel_Sales_FreeItem_byMonth_byCustomer(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "5", rdo5FreeBySalesByCust.Text)
                Case 6
                    Generate6_Excel_Sales_FreeItem_byMonth(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "6", rdo6.Text)
                Case 7
                    ' Report 7 needs at least one product in lbItem; without one it warns and
                    ' returns before generating.
                    If lbItem.Text.Length = 0 Then
                        MessageBox.Show("Please select some product", "Product", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Function
                    End If
                    Generate7_Excel_SalesOrder_Customer(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "7", rdo7.Text)
                Case 8
                    Generate8_Excel_Sales_Order(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "8", rdo8.Text)
                Case 46
                    Generate4_6_Excel_Sales_FreeItem(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "4", rdo4FreeItemByBranch.Text)
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Does the same work as Print_Report but picks the report from whichever radio button is
    ''' checked, in order 1 to 8. It has no branch for the combined 4/6 report.
    ''' </summary>
    Private Function Print_Report_20170225(ByVal iPreview As Boolean) As Boolean
        Try
            If lbBranchCode.Text.Trim = "ALL" Or lbBranchCode.Text.Trim = "ทั้งหมด" Then
                dt = BranchObj.Select_BranchLookup()
                _StringBranchCode = ""
                For Each mRowGrid As DataRow In dt.Rows
                    _StringBranchCode &= CSQ(CV.String(mRowGrid("BranchCode")))
                    _StringBranchCode &= ","
                Next
                If _StringBranchCode.EndsWith(",") Then _StringBranchCode = _StringBranchCode.Substring(0, _StringBranchCode.Length - 1)
            Else
                _StringBranchCode = Lp_BranchCode
            End If

            If lbSalesCode.Text.Trim = "ALL" Or lbSalesCode.Text.Trim = "ทั้งหมด" Then
                dt = EmployeeObj.Select_EmployeeViewSales(Lp_SupCode)
                _StringSalesNo = ""
                For Each mRowGrid As DataRow In dt.Rows
                    _StringSalesNo &= CSQ(CV.String(mRowGrid("EmpCode")))
                    _StringSalesNo &= ","
                Next
                If _StringSalesNo.EndsWith(",") Then _StringSalesNo = _StringSalesNo.Substring(0, _StringSalesNo.Length - 1)
            Else
                _StringSalesNo = Lp_SalesCode
            End If

            Dim mReportName As String = xpcReportName.Text.Split("."c)(0)
            If rdo1SalesWorking.Checked Then
                Generate1_Excel_Sales_Working(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "1", rdo1SalesWorking.Text)
            ElseIf rdo2VisitedCustomer.Checked Then
                Generate2_Excel_Sales_Visited_Customer(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "2", rdo2VisitedCustomer.Text)
            ElseIf rdo3SalesOrderByCustByVan.Checked Then
                Generate3_Excel_Sales_TakeOrder_Customer(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "3", rdo3SalesOrderByCustByVan.Text)
            ElseIf rdo4FreeItemByBranch.Checked Then
                Generate4_Excel_Sales_FreeItem(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "4", rdo4FreeItemByBranch.Text)
            ElseIf rdo5FreeBySalesByCust.Checked Then
                Generate5_Excel_Sales_FreeItem_byMonth_byCustomer(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "5", rdo5FreeBySalesByCust.Text)
            ElseIf rdo6.Checked Then
                Generate6_Excel_Sales_FreeItem_byMonth(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "6", rdo6.Text)
            ElseIf rdo7.Checked Then
                If lbItem.Text.Length = 0 Then
                    MessageBox.Show("Please select some product", "Product", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Function
                End If
                Generate7_Excel_SalesOrder_Customer(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "7", rdo7.Text)
            ElseIf rdo8.Checked Then
                Generate8_Excel_Sales_Order(_StringBranchCode, _StringSalesNo, CStr(cmbYear.SelectedItem), "8", rdo8.Text)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds a landscape sheet for each branch in the comma list. Rows 0 to 3 hold the title,
    ''' print time, year and company/branch. Row 5 holds the header: "Sales No", a blank column 1,
    ''' and months in columns 2 to 13. One row per salesman follows, then a total row. Returns True
    ''' after the file is saved and opened. On an exception it returns False and also clears
    ''' ChooseRpt_Excel.
    ''' </summary>
    Private Function Generate1_Excel_Sales_Working(ByVal _StringBranchCode As String, ByVal _StringSalesNo As String, ByVal _Year As String, ByVal _choice As String, ByVal _HeaderPrint As String) As Boolean
        Dim ds As New DataSet, dts As New DataSet, dtsaps As New DataSet
        Dim row As Integer = 0, row_month As Integer = 0, col As Integer = 0
        Try
            SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
            Dim ef As New ExcelFile
            ' Raises the limit on how many cells one range operation, such as the style
            ' assignments below, may touch.
            ef.GroupMethodsAffectedCellsLimit = 200000
            ef.DefaultFontName = "Tahoma"
            ' GemBox measures font size in twentieths of a point, so 8 * 20 gives 8 pt.
            ef.DefaultFontSize = 8 * 20

            Dim csHeader As New CellStyle
            csHeader.Font.Weight = ExcelFont.BoldWeight
            csHeader.HorizontalAlignment = HorizontalAlignmentStyle.Center
            csHeader.VerticalAlignment = VerticalAlignmentStyle.Center
            csHeader.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            Dim csHeader_90d As New CellStyle
            csHeader_90d.Font.Weight = ExcelFont.BoldWeight

            csHeader_90d.HorizontalAlignment = HorizontalAlignmentStyle.Center
            csHeader_90d.VerticalAlignment = VerticalAlignmentStyle.Center
            csHeader_90d.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)
            csHeader_90d.Rotation = 90

            Dim csNormal As New CellStyle
            csNormal.Font.Weight = ExcelFont.NormalWeight
            csNormal.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            Dim csNormal_C As New CellStyle
            csNormal_C.Font.Weight = ExcelFont.NormalWeight
            csNormal_C.HorizontalAlignment = HorizontalAlignmentStyle.Center
            csNormal_C.VerticalAlignment = VerticalAlignmentStyle.Center
            csNormal_C.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            Dim csNormal_R2 As New CellStyle
            csNormal_R2.Font.Weight = ExcelFont.NormalWeight
            csNormal_R2.NumberFormat = "#,##0.00"
            csNormal_R2.VerticalAlignment = VerticalAlignmentStyle.Center
            csNormal_R2.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

            ' Split gives one entry per branch. The same ds is refilled for each branch, and
            ' branches with no "Sales" rows get no worksheet.
            For Each mBranchCode As String In _StringBranchCode.Split(","c)
                SalesObj.RPT_Select_Sales_BySalesNo_FillterBranch(ds, mBranchCode, _StringSalesNo)
                If ds.Tables("Sales").Rows.Count > 0 Then

                    ' Branch entries are stripped of single quotes before the name lookup, so the
                    ' quoted form from Print_Report still finds a name. The name also becomes the
                    ' worksheet name.
                    Dim mBranchName As String = BranchObj.GetBranchName(mBranchCode.Replace("'", ""))
                    Dim ws As ExcelWorksheet = ef.Worksheets.Add(mBranchName)
                    ws.PrintOptions.Portrait = False
                    ' Row and column counters restart for each new sheet, because every branch
                    ' sheet uses the same fixed layout.
                    row = 0 : row_month = 0 : col = 0


                    ws.Cells(row, col).Value = xpcReportName.Text
                    ws.Cells(row + 1, col).Value = " Printed Date : " & CV.StringDDMMMYYYY(LANRERO.CurrentDate, " ") & " " & CV.StringTimeHHMM(Now(), ":")
                    ws.Cells(row + 2, col).Value = " Year : " & _Year
                    ws.Cells(row + 3, col).Value = " Company : " & CompanyName & "       Branch : " & mBranchCode.Replace("'", "") & " " & BranchObj.GetBranchName(mBranchCode.Replace("'", ""))
                    Dim csTitle As New CellStyle
                    csTitle.Font.Weight = ExcelFont.BoldWeight
                    csTitle.Borders.SetBorders(MultipleBorders.Outside, Color.Black, LineStyle.Thin)

                    ws.Cells(row, col).Style = csTitle
                    ' The header sits at row 5. row keeps that value so the SUM range below can
                    ' start on the first salesman row.
                    row = 5 : row_month = row : col = 0
                    ws.Cells(row_month, 0).Value = "Sales No"
                    ws.Cells(row_month, 1).Value = " "

                    For ic As Integer = 1 To 12
                        ws.Cells(row_month, 1 + ic).Value = MonthName(ic)
                    Next
                    ' A range 14 columns wide and 1 row high covers columns 0 to 13, so the "Sales
                    ' No" label, the blank column and all twelve months get the header style.
                    ws.Cells.GetSubrangeRelative(row_month, 0, 14, 1).Style = csHeader
                    ' The progress bar counts salesmen on the current branch only and restarts
                    ' from zero on each sheet.
                    pgbWork.Maximum = ds.Tables("Sales").Rows.Count
                    pgbWork.Value = 0
                    lblWork.Text = " Please wait..."
                    lblWork.Visible = True
                    For Each ro As DataRow In ds.Tables("Sales").Rows
                        Dim mSalesNo As String = CV.String(ro.Item("SalesNo"))
                        row_month = row_month + 1
                        ws.Cells(row_month, 0).Value = mSalesNo

                        For ic As Integer = 1 To 12
                            ' The month goes in as two digits (3 becomes "03") with the report
                            ' year. Each cell holds the value returned for that salesman and
                            ' month.
                            ws.Cells(row_month, 1 + ic).Value = SalesObj.RPT_GetSalesWork_Day_InMonth(mSalesNo, Format(ic, "00"), _Year)
                        Next

                        pgbWork.Value += 1
                        ' Keeps the form repainting and the progress bar moving during the
                        ' per-cell queries.
                        Application.DoEvents()
                    Next
                    ' The total row goes directly under the last salesman. With 3 salesmen on rows
                    ' 6 to 8, it lands on row 9.
                    row_month = row_month + 1
                    ws.Cells(row_month, 0).Value = "Total : "
                    For ic As Integer = 1 To 12
                        ' Each month column gets a live SUM from row + 1 to the row above the
                        ' total, so editing the sheet updates the totals. With 3 salesmen this is
                        ' rows 6 to 8 of that column.
                        ws.Cells(row_month, 1 + ic).Formula = "=SUM(" & ws.Cells.GetSubrangeAbsolute(1 + row, 1 + ic, row_month - 1, 1 + ic).ToString & ")"
                    Next
                    ws.Cells.GetSubrangeRelative(row_month, 0, 14, 1).Style = csTitle
                End If
            Next

            ' Creates the output folder under the application's startup path on first use.
            If Not System.IO.Directory.Exists(Application.StartupPath & "\REPORT_EXCEL") Then System.IO.Directory.CreateDirectory(Application.StartupPath & "\REPORT_EXCEL")
            ' The timestamp to the second keeps each run from overwriting an earlier file with the
            ' same report name.
            Dim _sFileName As String = Application.StartupPath & "\REPORT_EXCEL\" & xpcReportName.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".xlsx"
            ef.SaveXlsx(_sFileName)

            MessageAlert.Show_NoHeader(LanguageRM.Get_Language("The report has been successfully generated."), "Excel", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' Opens the saved workbook with whatever program the system has registered for .xlsx
            ' files.
            Process.Start(_sFileName)
            Generate1_Excel_Sales_Working = True
        Catch ex As Exception
            Generate1_Excel_Sales_Working = False
            ChooseRpt_Excel = False
            MessageBox.Show(ex.Message, "Generate_Excel_Sales_Stock", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
